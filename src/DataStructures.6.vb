' Reads every settings section of the connected instrument into a free panel or alog slot of
' PCDataFile, gives each field a display tag, and writes stored alogs and inspection plans back to
' the instrument. For a read, Get_Panel or Get_Alog first picks a slot and marks it invalid. It
' then sends identity queries through write_com and calls the Get_* readers one section at a time,
' moving the progress bar after each. The slot is set valid only after the last section, and
' ApplyTags runs at the very end. For a write, Write_Alog stops measuring, sends the store
' location, and has Write_AlogData send each section before measuring is restarted.
' Write_Inspection_Plan sends the plan settings, then the sections the plan has, then a completion
' step, and stops at the first step that reports failure.
Partial Public Module DataStructures

    'Store current measured panel as alogs

    'Store current measured meter panel 

    'Store current inspection plans

    'Store a DFD structure

#Region "Functions"

    ''' <summary>
    ''' Puts a fixed label on each field's Tag, overwriting any earlier tag, so calling it again
    ''' gives the same result. Gates 0 to 2 must exist in GATE. All three gates get identical texts,
    ''' and both AMP.Frequency and AMP.FreqString get "Frequency", so a tag alone does not identify
    ''' a field.
    ''' </summary>
    Public Sub ApplyTags(ByRef DFD As DFDType)

        Dim currentCulture As System.Globalization.CultureInfo
        currentCulture = Application.CurrentCulture

        DFD.Serial.Tag = "Serial Number"

        '-------
        'Cal
        '-------
        DFD.CAL.Delay.Tag = "Delay"
        DFD.CAL.Gain.Tag = "Gain"
        DFD.CAL.Range.Tag = "Range"
        DFD.CAL.RefGain.Tag = "Ref Gain"
        DFD.CAL.Velocity.Tag = "Velocity"
        DFD.CAL.Zero.Tag = "Zero"


        '-------
        'Amp
        '-------
        DFD.AMP.Frequency.Tag = "Frequency"
        DFD.AMP.Detector.Tag = "Detect"
        DFD.AMP.Reject.Tag = "Reject"
        DFD.AMP.Contour.Tag = "Contour"
        DFD.AMP.FreqString.Tag = "Frequency"

        '-------
        'Gate
        '-------

        DFD.GATE(0).State.Tag = "Gate State"
        DFD.GATE(0).Start.Tag = "Gate Start"
        DFD.GATE(0).Width.Tag = "Gate Width"
        DFD.GATE(0).Level.Tag = "Gate Level"

        DFD.GATE(1).State.Tag = "Gate State"
        DFD.GATE(1).Start.Tag = "Gate Start"
        DFD.GATE(1).Width.Tag = "Gate Width"
        DFD.GATE(1).Level.Tag = "Gate Level"

        DFD.GATE(2).State.Tag = "Gate State"
        DFD.GATE(2).Start.Tag = "Gate Start"
        DFD.GATE(2).Width.Tag = "Gate Width"
        DFD.GATE(2).Level.Tag = "Gate Level"

        '-------
        'TX
        '-------
        DFD.TX.Width.Tag = "TX Width"
        DFD.TX.Damping.Tag = "Damping"
        DFD.TX.mode.Tag = "Type"
        DFD.TX.PRFMax.Tag = "PRF Max"
        DFD.TX.Volts.Tag = "Volts"
        DFD.TX.Edge.Tag = "Edge"

        '-------
        'MEAS
        '-------
        DFD.MEAS.mode.Tag = "Mode"
        DFD.MEAS.Trigger.Tag = "Trig Mode"
        DFD.MEAS.Hud.Tag = "HUD"
        DFD.MEAS.Hud2.Tag = "HUD"
        DFD.MEAS.TMin.Tag = "T-Min"
        DFD.MEAS.Blanking.Tag = "Blank"
        DFD.MEAS.Angle.Tag = "Angle"
        DFD.MEAS.Thick.Tag = "Thick"
        DFD.MEAS.Distance.Tag = "Distance"
        DFD.MEAS.height.Tag = "Height"
        DFD.MEAS.Offset.Tag = "X-Off"

        '-------
        'Alin
        '-------
        DFD.A_CAL.DIST1.Tag = ""
        DFD.A_CAL.DIST2.Tag = ""

        '-------
        'DAC
        '-------
        DFD.DAC.mode.Tag = "Mode"
        DFD.DAC.CurveSelect.Tag = "Curve Select"
        DFD.DAC.Trigger.Tag = "Trigger"
        DFD.DAC.CurvesPoints.NumPoints.Tag = "DAC Curve Points"
        DFD.DAC.Delay.Tag = "Delay"
        DFD.DAC.Range.Tag = "Range"
        DFD.DAC.RefGain.Tag = "Ref Gain"
        DFD.DAC.SplitDac.Tag = "Split DAC"

        '-------
        'AWS
        '-------
        DFD.AWS.mode.Tag = "Mode"
        DFD.AWS.Reference.Tag = "Reference"
        DFD.AWS.IndLevel.Tag = "Ind Level"
        DFD.AWS.AttFactor.Tag = "Attenuation"
        DFD.AWS.IndRating.Tag = "Ind Rating"

        '-------
        'AGC
        '-------
        DFD.AGC.height.Tag = "Height"
        DFD.AGC.mode.Tag = "Mode"

        '-------
        'AVG
        '-------
        DFD.AVG.mode.Tag = "Mode"
        DFD.AVG.ProbeName.Tag = "Probe Name"
        DFD.AVG.ProbeIndex.Tag = "Probe Index"
        DFD.AVG.ProbeFreq.Tag = "Frequency"
        DFD.AVG.MatdB.Tag = "Matt Atten"
        DFD.AVG.RefdB.Tag = "Reference db"
        DFD.AVG.TLoss.Tag = "TLoss"
        DFD.AVG.HoleRef.Tag = "Ref Size"
        DFD.AVG.HoleType.Tag = "Ref Type"
        DFD.AVG.ERS.Tag = "ERS"
        DFD.AVG.RefDis.Tag = "Reference Distance"

        DFD.AVG.AVGSens.Tag = "Sensitivity"
        DFD.AVG.AVGRef.Tag = "Reference"
        DFD.AVG.AVGSplitMode.Tag = "Reference Gain"
        DFD.AVG.Trigger.Tag = "Trigger"
        DFD.AVG.testVelocity.Tag = "TB Velocity"

        '-------
        'BEA
        '-------
        DFD.BEA.mode.Tag = "Mode"
        DFD.BEA.StartPos.Tag = "Start Pos"
        DFD.BEA.Attenuation.Tag = "Attenuation"

        '-------
        'TCG
        '-------
        DFD.TCG.mode.Tag = "Mode"
        DFD.TCG.CurveSelect.Tag = "Curve Select"
        DFD.TCG.CurvesPoints.NumPoints.Tag = "Curve Points"
        DFD.TCG.Delay.Tag = "Delay"
        DFD.TCG.Range.Tag = "Range"
        DFD.TCG.TCGRefGain.Tag = "TCG Ref Gain"
        DFD.TCG.TCGUserGain.Tag = "TCG User Gain"

        '-------
        'Util
        '-------
        DFD.UTILS.Units.Tag = "Units"
        DFD.UTILS.Click.Tag = "Clicks"
        DFD.UTILS.Alarm.Tag = "Alarm"
        DFD.UTILS.Smooth.Tag = "Smoothing"

        '-------
        'POP
        '-------
        DFD.P_OP.mode.Tag = "Mode"
        DFD.P_OP.Output1.Tag = "Output 1"
        DFD.P_OP.Output2.Tag = "Output 2"
        DFD.P_OP.Trigger.Tag = "Trigger"

        '-------
        'UserSettings
        '-------
        DFD.UserSettings.UserKeys.Tag = "User Keys"
        DFD.UserSettings.MenuOptions.Tag = "Menu Options"

        '-------
        'Notes
        '-------
        DFD.Notes.Label.Tag = "Label"
        DFD.Notes.Location.Tag = "Location"
        DFD.Notes.Memo.Tag = "Memo"
        DFD.Notes.Operator_Label.Tag = "Operator"
        DFD.Notes.Probe.Tag = "Probe"
        DFD.Notes.Notes.Tag = "Notes"

        '-------
        'VIDEO
        '-------
        DFD.VIDEO.mode.Tag = "Mode"
        DFD.VIDEO.Colour.Tag = "Colour Set"
        DFD.VIDEO.Graticule.Tag = "Graticule"
        DFD.VIDEO.ScreenType.Tag = "Screen Type"
        DFD.VIDEO.Brightness.Tag = "Brightness"

    End Sub

    ''' <summary>
    ''' Overload chosen when the argument is a T_BScanStore. It sets the same texts as the DFDType
    ''' version but has no DAC, TCG, AVG, AGC, AWS or BEA sections, so those are not touched here.
    ''' </summary>
    Public Sub ApplyTags(ByRef DFD As T_BScanStore)

        Dim currentCulture As System.Globalization.CultureInfo
        currentCulture = Application.CurrentCulture

        DFD.Serial.Tag = "Serial Number"

        '-------
        'Cal
        '-------
        DFD.CAL.Delay.Tag = "Delay"
        DFD.CAL.Gain.Tag = "Gain"
        DFD.CAL.Range.Tag = "Range"
        DFD.CAL.RefGain.Tag = "Ref Gain"
        DFD.CAL.Velocity.Tag = "Velocity"
        DFD.CAL.Zero.Tag = "Zero"


        '-------
        'Amp
        '-------
        DFD.AMP.Frequency.Tag = "Frequency"
        DFD.AMP.Detector.Tag = "Detect"
        DFD.AMP.Reject.Tag = "Reject"
        DFD.AMP.Contour.Tag = "Contour"
        DFD.AMP.FreqString.Tag = "Frequency"

        '-------
        'Gate
        '-------

        DFD.GATE(0).State.Tag = "Gate State"
        DFD.GATE(0).Start.Tag = "Gate Start"
        DFD.GATE(0).Width.Tag = "Gate Width"
        DFD.GATE(0).Level.Tag = "Gate Level"

        DFD.GATE(1).State.Tag = "Gate State"
        DFD.GATE(1).Start.Tag = "Gate Start"
        DFD.GATE(1).Width.Tag = "Gate Width"
        DFD.GATE(1).Level.Tag = "Gate Level"

        DFD.GATE(2).State.Tag = "Gate State"
        DFD.GATE(2).Start.Tag = "Gate Start"
        DFD.GATE(2).Width.Tag = "Gate Width"
        DFD.GATE(2).Level.Tag = "Gate Level"

        '-------
        'TX
        '-------
        DFD.TX.Width.Tag = "TX Width"
        DFD.TX.Damping.Tag = "Damping"
        DFD.TX.mode.Tag = "Type"
        DFD.TX.PRFMax.Tag = "PRF Max"
        DFD.TX.Volts.Tag = "Volts"
        DFD.TX.Edge.Tag = "Edge"

        '-------
        'MEAS
        '-------
        DFD.MEAS.mode.Tag = "Mode"
        DFD.MEAS.Trigger.Tag = "Trig Mode"
        DFD.MEAS.Hud.Tag = "HUD"
        DFD.MEAS.Hud2.Tag = "HUD"
        DFD.MEAS.TMin.Tag = "T-Min"
        DFD.MEAS.Blanking.Tag = "Blank"
        DFD.MEAS.Angle.Tag = "Angle"
        DFD.MEAS.Thick.Tag = "Thick"
        DFD.MEAS.Distance.Tag = "Distance"
        DFD.MEAS.height.Tag = "Height"
        DFD.MEAS.Offset.Tag = "X-Off"

        '-------
        'Alin
        '-------
        DFD.A_CAL.DIST1.Tag = ""
        DFD.A_CAL.DIST2.Tag = ""

        '-------
        'Util
        '-------
        DFD.UTILS.Units.Tag = "Units"
        DFD.UTILS.Click.Tag = "Clicks"
        DFD.UTILS.Alarm.Tag = "Alarm"
        DFD.UTILS.Smooth.Tag = "Smoothing"

        '-------
        'POP
        '-------
        DFD.P_OP.mode.Tag = "Mode"
        DFD.P_OP.Output1.Tag = "Output 1"
        DFD.P_OP.Output2.Tag = "Output 2"
        DFD.P_OP.Trigger.Tag = "Trigger"

        '-------
        'UserSettings
        '-------
        DFD.UserSettings.UserKeys.Tag = "User Keys"
        DFD.UserSettings.MenuOptions.Tag = "Menu Options"

        '-------
        'Notes
        '-------
        DFD.Notes.Label.Tag = "Label"
        DFD.Notes.Location.Tag = "Location"
        DFD.Notes.Memo.Tag = "Memo"
        DFD.Notes.Operator_Label.Tag = "Operator"
        DFD.Notes.Probe.Tag = "Probe"
        DFD.Notes.Notes.Tag = "Notes"

        '-------
        'VIDEO
        '-------
        DFD.VIDEO.mode.Tag = "Mode"
        DFD.VIDEO.Colour.Tag = "Colour Set"
        DFD.VIDEO.Graticule.Tag = "Graticule"
        DFD.VIDEO.ScreenType.Tag = "Screen Type"
        DFD.VIDEO.Brightness.Tag = "Brightness"

    End Sub

    'Measure the current readings panel
    Public Sub Get_Panel(ByVal PanelNb As Integer, Optional ByVal TypeMem As Boolean = False)

        ' Forwards with file index 1, while the short Get_Alog overload forwards with file index
        ' 0.
        Get_Panel(1, PanelNb, TypeMem)

    End Sub

    'Measure the current readings panel
    Public Sub Get_Panel(ByVal PCFileIndex As Integer, ByVal PanelNb As Integer, Optional ByVal TypeMem As Boolean = False)

        'Standard code within any of the get/put functions
        'Allows for simple call back to dialog and continue on error
        Frm_Communications.SetProgresBar(0)

        ' Any runtime error jumps to Error_Occured, which shows the error and ends the method.
        ' Fields read before the error stay in the slot, which stays marked invalid.
        On Error GoTo Error_Occured

        Dim loop_index As Integer
        ' The slot is chosen before any command is sent, so every field read below lands in this
        ' one slot.
        Dim PanelIndex = GetNextFreePanelSlot(PCFileIndex)
        ' Waits 250 ms on the calling thread before the first command goes out.
        System.Threading.Thread.Sleep(250)

        PCDataFile(PCFileIndex).Panels(PanelIndex).IsValid = False

        ' Only the first capture into a file sets its name. Later captures into the same file keep
        ' that name, even if another unit is connected.
        If PCDataFile(PCFileIndex).IsLoaded = False Then
            PCDataFile(PCFileIndex).IsLoaded = True
            PCDataFile(PCFileIndex).FileName = GetUserFilename(PCFileIndex)
        End If

        ' The AMD reply is stored as the panel's serial number.
        PCDataFile(PCFileIndex).Panels(PanelIndex).Serial.Value = write_com("AMD", "", False, False, 0, True, vbCr)
        ' The raw AMF reply is parsed by Extract_SoftwareVersion before it is stored.
        PCDataFile(PCFileIndex).Panels(PanelIndex).SoftwareVer = Extract_SoftwareVersion(write_com("AMF", "", False, False, 0, False, vbCr))
        ' The panel ID is the slot index as text. For example, slot 3 gives "3".
        PCDataFile(PCFileIndex).Panels(PanelIndex).PanelID.Value = CStr(PanelIndex)
        PCDataFile(PCFileIndex).Panels(PanelIndex).AlogDate.Value = Get_Alog_Date()

        '------------------------------
        'Measure - Download All
        '------------------------------
        Frm_Communications.Set_Text_Label("Downloading Waveform Data....")

        Set_ProgressBar(5)

        'Measure the current Readings panel variables 
        PCDataFile(PCFileIndex).Panels(PanelIndex).DAC = Get_DAC()
        Set_ProgressBar(12)

        PCDataFile(PCFileIndex).Panels(PanelIndex).TCG = Get_TCG()
        Set_ProgressBar(18)

        PCDataFile(PCFileIndex).Panels(PanelIndex).AVG = Get_AVG()
        Set_ProgressBar(24)

        PCDataFile(PCFileIndex).Panels(PanelIndex).AGC = Get_AGC()
        Set_ProgressBar(30)

        PCDataFile(PCFileIndex).Panels(PanelIndex).AWS = Get_AWS()
        ' The check below uses InStr, so a mode whose text merely contains the digit counts. For
        ' example, DAC mode "12" gives InStr = 2, and 2 Or 0 Or 0 Or 0 is non-zero, so Get_API is
        ' not called. Only when all four InStr results are 0 is API read.
        Set_ProgressBar(36) 'API here

        'API cannot handle some modes.
        If InStr(PCDataFile(PCFileIndex).Panels(PanelIndex).DAC.mode.Value, "2") Or _
            InStr(PCDataFile(PCFileIndex).Panels(PanelIndex).TCG.mode.Value, "2") Or _
            InStr(PCDataFile(PCFileIndex).Panels(PanelIndex).AVG.mode.Value, "5") Or _
            InStr(PCDataFile(PCFileIndex).Panels(PanelIndex).AWS.mode.Value, "2") Then
            'Do not try and readAPI
        Else 'these modes do not support API, so no need to even try
            'Measure the current Readings panel variables 
            PCDataFile(PCFileIndex).Panels(PanelIndex).API = Get_API()
        End If

        ' Reached on both branches. When API is not read, this slot's API field keeps whatever it
        ' held before.
        Set_ProgressBar(36)

        PCDataFile(PCFileIndex).Panels(PanelIndex).CAL = Get_CAL()

        Set_ProgressBar(42)

        PCDataFile(PCFileIndex).Panels(PanelIndex).AMP = Get_AMP()
        Set_ProgressBar(48)
        PCDataFile(PCFileIndex).Panels(PanelIndex).TX = Get_TX()

        ' Reads the three gates by index 0, 1 and 2, the same three entries that ApplyTags labels.
        For loop_index = 0 To 2
            PCDataFile(PCFileIndex).Panels(PanelIndex).GATE(loop_index) = Get_GATE(loop_index)
        Next loop_index

        Set_ProgressBar(54)
        PCDataFile(PCFileIndex).Panels(PanelIndex).MEAS = Get_Meas()
        Set_ProgressBar(60)
        PCDataFile(PCFileIndex).Panels(PanelIndex).PRNT = Get_Print()
        Set_ProgressBar(66)
        PCDataFile(PCFileIndex).Panels(PanelIndex).A_CAL = Get_A_CAL()
        Set_ProgressBar(72)
        PCDataFile(PCFileIndex).Panels(PanelIndex).UTILS = Get_UTIL()
        Set_ProgressBar(78)
        PCDataFile(PCFileIndex).Panels(PanelIndex).VIDEO = Get_VIDEO()
        Set_ProgressBar(84)
        PCDataFile(PCFileIndex).Panels(PanelIndex).P_OP = Get_P_OP()
        Set_ProgressBar(90)
        PCDataFile(PCFileIndex).Panels(PanelIndex).UserSettings = Get_User_Settings()
        Set_ProgressBar(95)
        PCDataFile(PCFileIndex).Panels(PanelIndex).Notes = Get_Notes()
        Set_ProgressBar(100)

        ' Set only after the last section has been read, so a valid slot always has every section
        ' filled.
        PCDataFile(PCFileIndex).Panels(PanelIndex).IsValid = True

        ' Tags go on last because each assignment above replaces a whole section, which would lose
        ' any tag set before it.
        ApplyTags(PCDataFile(PCFileIndex).Panels(PanelIndex))
        Exit Sub

Error_Occured:
        MsgBox(Err.Description)

    End Sub

    'Measure the current readings panel
    Public Sub Get_Alog(ByVal PanelNb As Integer, Optional ByVal TypeMem As Boolean = False)

        Get_Alog(0, PanelNb, TypeMem)

    End Sub

    ''' <summary>
    ''' Builds the name as the model, a space and the serial number of Ref_Info_DFD. For example,
    ''' model "M" and serial "42" give "M 42". The FileIndex argument does not affect the result.
    ''' </summary>
    Public Function GetUserFilename(ByVal FileIndex As Integer) As String

        Dim userFileName As String

        userFileName = (Ref_Info_DFD.model & " " & Ref_Info_DFD.serial_number)

        Return (userFileName)

    End Function

    ''' <summary>
    ''' Like Get_Panel, but it stores into Alogs and also records the model. When TypeMem is True,
    ''' it reads the min/max waveform. Here the progress bar is set before error handling starts,
    ''' and the file name is set before the slot is marked invalid.
    ''' </summary>
    Public Sub Get_Alog(ByVal PCFileIndex As Integer, ByVal PanelNb As Integer, Optional ByVal TypeMem As Boolean = False)

        Dim loop_index As Integer
        ' Chosen before error handling starts, so an error inside GetNextFreeAlogSlot is not
        ' caught by Error_Occured.
        Dim ALogIndex = GetNextFreeAlogSlot(PCFileIndex)

        Set_ProgressBar(5)

        ' From here on, an error ends the method with a message, and the alog keeps IsValid False.
        On Error GoTo Error_Occured

        If PCDataFile(PCFileIndex).IsLoaded = False Then
            PCDataFile(PCFileIndex).IsLoaded = True
            PCDataFile(PCFileIndex).FileName = GetUserFilename(PCFileIndex)
        End If

        PCDataFile(PCFileIndex).Alogs(ALogIndex).IsValid = False

        PCDataFile(PCFileIndex).Alogs(ALogIndex).Serial.Value = write_com("AMD", "", False, False, 0, True, vbCr)
        PCDataFile(PCFileIndex).Alogs(ALogIndex).SoftwareVer = Extract_SoftwareVersion(write_com("AMF", "", False, False, 0, False, vbCr))
        PCDataFile(PCFileIndex).Alogs(ALogIndex).PanelID.Value = CStr(ALogIndex)
        PCDataFile(PCFileIndex).Alogs(ALogIndex).AlogDate.Value = Get_Alog_Date()
        ' The model is looked up from the serial text stored just above, so the serial read must
        ' come first.
        PCDataFile(PCFileIndex).Alogs(ALogIndex).Model.Value = Models.Get_UnitDetails_FullString(PCDataFile(PCFileIndex).Alogs(ALogIndex).Serial.Value).ModelType


        ' ALog.IsValid is set before GetMinMaxWave runs with "AWT". If that call raises, the
        ' waveform stays flagged valid while the record itself stays invalid.
        If TypeMem Then
            PCDataFile(PCFileIndex).Alogs(ALogIndex).ALog.IsValid = True

            GetMinMaxWave(PCDataFile(PCFileIndex).Alogs(ALogIndex).ALog, "AWT")
        End If

        Set_ProgressBar(9)

        'Measure the current Readings panel variables 
        PCDataFile(PCFileIndex).Alogs(ALogIndex).DAC = Get_DAC()
        Set_ProgressBar(12)

        PCDataFile(PCFileIndex).Alogs(ALogIndex).TCG = Get_TCG()
        Set_ProgressBar(18)

        PCDataFile(PCFileIndex).Alogs(ALogIndex).AVG = Get_AVG()
        Set_ProgressBar(24)

        PCDataFile(PCFileIndex).Alogs(ALogIndex).AGC = Get_AGC()
        Set_ProgressBar(30)

        PCDataFile(PCFileIndex).Alogs(ALogIndex).AWS = Get_AWS()
        ' Unlike Get_Panel, the check below compares whole strings. DAC mode "12" does not equal
        ' "2", so API is still read, while exactly "2" for DAC, TCG or AWS, or "5" for AVG, skips
        ' it.
        Set_ProgressBar(33)

        'API cannot handle some modes.
        If PCDataFile(PCFileIndex).Alogs(ALogIndex).DAC.mode.Value = "2" Or _
            PCDataFile(PCFileIndex).Alogs(ALogIndex).TCG.mode.Value = "2" Or _
            PCDataFile(PCFileIndex).Alogs(ALogIndex).AVG.mode.Value = "5" Or _
            PCDataFile(PCFileIndex).Alogs(ALogIndex).AWS.mode.Value = "2" Then
            'Do not try and readAPI
        Else 'these modes do not support API, so no need to even try
            'Measure the current Readings panel variables 
            PCDataFile(PCFileIndex).Alogs(ALogIndex).API = Get_API()
        End If

        ' AGC is read a second time here, after the API step, and this value replaces the one from
        ' the earlier read.
        PCDataFile(PCFileIndex).Alogs(ALogIndex).AGC = Get_AGC()

        Set_ProgressBar(36)

        PCDataFile(PCFileIndex).Alogs(ALogIndex).CAL = Get_CAL()

        Set_ProgressBar(42)

        PCDataFile(PCFileIndex).Alogs(ALogIndex).AMP = Get_AMP()
        Set_ProgressBar(48)
        PCDataFile(PCFileIndex).Alogs(ALogIndex).TX = Get_TX()

        For loop_index = 0 To 2
            PCDataFile(PCFileIndex).Alogs(ALogIndex).GATE(loop_index) = Get_GATE(loop_index)
        Next loop_index

        Set_ProgressBar(54)
        PCDataFile(PCFileIndex).Alogs(ALogIndex).MEAS = Get_Meas()
        Set_ProgressBar(60)
        PCDataFile(PCFileIndex).Alogs(ALogIndex).PRNT = Get_Print()
        Set_ProgressBar(66)
        PCDataFile(PCFileIndex).Alogs(ALogIndex).A_CAL = Get_A_CAL()
        Set_ProgressBar(72)
        PCDataFile(PCFileIndex).Alogs(ALogIndex).UTILS = Get_UTIL()
        Set_ProgressBar(78)
        PCDataFile(PCFileIndex).Alogs(ALogIndex).VIDEO = Get_VIDEO()
        Set_ProgressBar(84)
        PCDataFile(PCFileIndex).Alogs(ALogIndex).P_OP = Get_P_OP()
        Set_ProgressBar(90)
        PCDataFile(PCFileIndex).Alogs(ALogIndex).UserSettings = Get_User_Settings()
        Set_ProgressBar(95)
        PCDataFile(PCFileIndex).Alogs(ALogIndex).Notes = Get_Notes()
        Set_ProgressBar(100)

        ' Marked valid only after every section, including Notes, has been assigned.
        PCDataFile(PCFileIndex).Alogs(ALogIndex).IsValid = True

        ' Resolves to the DFDType or T_BScanStore overload according to the element type of Alogs.
        ApplyTags(PCDataFile(PCFileIndex).Alogs(ALogIndex))
        Exit Sub

Error_Occured:
        MsgBox(Err.Description)

    End Sub


    'Write Alog
    Public Sub Write_Alog(ByVal FileIndex As Integer, ByVal PCStoreIndex As Integer, ByVal DestinationStore As Integer)

        'Marker, help with user reported crash. May not be needed anymore.
        Call PrintTraceWithFunctionName("Start", System.Reflection.MethodBase.GetCurrentMethod().Name)

        ' The steps below run in order. Measuring is stopped and the store location is sent before
        ' the data, so the record is written to DestinationStore. Measuring is restarted only
        ' after the data. Any error jumps to Critical_Error, which skips the remaining commands
        ' and shows the error text.
        ' Write_AlogData catches its own errors and returns early on a failed wave or Meas write.
        ' In those cases this method still sends the start and final commands.
        On Error GoTo Critical_Error

        Dim Returnval As String
        Returnval = ""

        ' Progress starts at 0 here, and Write_AlogData moves it up to 100 as each section is
        ' sent.
        Frm_Communications.SetProgresBar(0)
        'Send Alog waveform command
        Returnval = write_com("WHD", "0", False, False, 0, False, vbCr)

        ''Send A_Scan Command
        Returnval = write_com("WDM", "0", False, False, 0, False, vbCr)

        'Send Stop Measure Command
        Returnval = write_com("WYM", "0", False, False, 0, False, vbCr)

        '------------------------
        'Send storage location Command
        '------------------------    
        Returnval = write_com("WAS", CStr(DestinationStore), False, False, 0, False, vbCr)

        'Write to the sub
        Write_AlogData(FileIndex, PCStoreIndex)

        '------------------------
        'Send start measure Command - When shall we start the meter ?! 
        '------------------------    
        Returnval = write_com("WAM", "0", False, False, 0, False, vbCr)

        ' Sent after WAM, so it runs with measuring already restarted. It is the only command here
        ' given 35 as the fifth write_com argument.
        Returnval = write_com("ADA", "", False, False, 35, False, vbCr)

        'Marker, help with user reported crash. May not be needed anymore.
        Call PrintTraceWithFunctionName("End", System.Reflection.MethodBase.GetCurrentMethod().Name)

        Exit Sub

Critical_Error:

        ' Only the error text is shown. Any command after the failing one is not sent, which may
        ' leave measuring stopped on the instrument.
        MsgBox(Err.Description)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Steps run in this order: settings, sequence text, custom labels, previous readings, then
    ''' completion. Each step returns False on failure. The first failure shows its code, 1001 to
    ''' 1005, and exits, so later steps are not sent and the plan is not marked valid in the
    ''' transfer view.
    ''' </summary>
    Public Sub Write_Inspection_Plan(ByVal index As Integer)

        Dim plan_index As Integer = index

        ' The progress bar also advances past sections the plan does not have. For example, a plan
        ' with no sequence text still goes from 10 to 30.
        Download_ProgressBar.Value = 0

        'First write over the plan settings.
        If Write_Inspection_Plan_Settings(plan_index) = False Then
            ' Settings must succeed first, because every later step writes to the same plan index.
            MsgBox("Error Sending Inspection Plan to DFD - Error 1001")
            Exit Sub
        End If

        Download_ProgressBar.Value = 10

        'Write the sequence text
        If InspectionPlans(index).ISP_Settings.Has_Sequence_Text Then

            If Write_Sequence_Text(plan_index) = False Then
                MsgBox("Error Sending Inspection Plan to DFD - Error 1002")
                Exit Sub
            End If

        End If

        Download_ProgressBar.Value = 30

        'Write the custom labels.
        If InspectionPlans(index).ISP_Settings.Has_Custom_Labels Then

            If Write_CustomLabels_Text(plan_index) = False Then
                MsgBox("Error Sending Inspection Plan to DFD - Error 1003")
                Exit Sub
            End If

        End If

        Download_ProgressBar.Value = 50

        'Write the data
        If InspectionPlans(index).ISP_Settings.Has_Previous_Readings Then

            If Write_PreviousData_Text(plan_index) = False Then
                MsgBox("Error Sending Inspection Plan to DFD - Error 1004")
                Exit Sub
            End If

        End If

        'Confirm complete
        Download_ProgressBar.Value = 80
        ' Always sent, even when all three optional sections were skipped.
        If Write_Plan_Complete(plan_index) = False Then
            MsgBox("Error Sending Inspection Plan to DFD - Error 1005")
            Exit Sub
        End If

        ' Reached only when every attempted step returned True. Only then is the plan flagged
        ' valid for its Location_ID.
        Download_ProgressBar.Value = 100

        'Have sent inspection plan sucessfully.
        Frm_TransferView.SetValidDFDInspectPState(index, True, InspectionPlans(index).ISP_Settings.Location_ID)

        ' Refreshed after the state change above, so the list shows the plan as sent.
        Frm_TransferView.Refresh_InpectionPlan_List()

    End Sub


#End Region

#Region "Private Functions"


    ''' <summary>
    ''' Sends one record from the module's Alogs array, not from PCDataFile, section by section.
    ''' Unlike Write_AlogData, it sends no waveform and no user settings, and it does not check any
    ''' writer's return value. Any exception stops the remaining writes and shows error code 1006.
    ''' </summary>
    Private Sub Write_StoreData(ByVal PanelNb As Integer)

        Try

            Frm_Communications.SetProgresBar(0)
            Write_UTIL(Alogs(PanelNb).UTILS)
            Frm_Communications.SetProgresBar(6)
            Write_CAL(Alogs(PanelNb).CAL)
            Frm_Communications.SetProgresBar(12)
            Write_AMP(Alogs(PanelNb).AMP)
            Frm_Communications.SetProgresBar(18)
            Write_TX(Alogs(PanelNb).TX)
            Frm_Communications.SetProgresBar(24)
            Write_Meas(Alogs(PanelNb).MEAS)
            Frm_Communications.SetProgresBar(30)
            Write_Print(Alogs(PanelNb).PRNT)
            Frm_Communications.SetProgresBar(36)
            Write_A_CAL(Alogs(PanelNb).A_CAL)
            Frm_Communications.SetProgresBar(42)
            ' Write_DAC receives the software version of the connected unit from Ref_Info_DFD, not
            ' the version stored with the record.
            Write_DAC(Alogs(PanelNb).DAC, Ref_Info_DFD.softwareVers)
            Frm_Communications.SetProgresBar(48)
            Write_TCG(Alogs(PanelNb).TCG)
            Frm_Communications.SetProgresBar(54)
            Write_AWS(Alogs(PanelNb).AWS)
            Frm_Communications.SetProgresBar(60)
            Write_AVG(Alogs(PanelNb).AVG)
            Frm_Communications.SetProgresBar(66)
            Write_AGC(Alogs(PanelNb).AGC)

            Dim loop_index As Integer

            For loop_index = 0 To 2
                ' Each gate is written with the record's AMP detector value, so AMP must already
                ' hold the stored settings.
                Write_GATE(Alogs(PanelNb).GATE(loop_index), loop_index, Alogs(PanelNb).AMP.Detector.Value)
            Next loop_index

            ' Progress jumps from 66 to 78 because the gate loop does not update it.
            Frm_Communications.SetProgresBar(78)
            Write_VIDEO(Alogs(PanelNb).VIDEO)
            Frm_Communications.SetProgresBar(84)
            Write_P_OP(Alogs(PanelNb).P_OP)
            Frm_Communications.SetProgresBar(90)
            Write_Notes(Alogs(PanelNb).Notes)
            Frm_Communications.SetProgresBar(100)

        Catch

            MsgBox(My.Resources.RS_ErrorCode & "1006")

        End Try

    End Sub

    ''' <summary>
    ''' Sends one PCDataFile alog to the instrument in a fixed order: UTIL, CAL, AMP and TX, then
    ''' the waveform, then Meas and the remaining sections. If WriteWave or Write_Meas returns
    ''' False, it returns without a message. Any exception shows error code 1007. In both cases the
    ''' sections after the failure are not sent.
    ''' </summary>
    Private Sub Write_AlogData(ByVal FileIndex As Integer, ByVal PanelNb As Integer)

        Try

            Frm_Communications.SetProgresBar(0)

            'Settings 1
            Write_UTIL(PCDataFile(FileIndex).Alogs(PanelNb).UTILS)
            Set_ProgressBar(6)
            Write_CAL(PCDataFile(FileIndex).Alogs(PanelNb).CAL)
            Set_ProgressBar(12)
            Write_AMP(PCDataFile(FileIndex).Alogs(PanelNb).AMP)
            Set_ProgressBar(18)
            Write_TX(PCDataFile(FileIndex).Alogs(PanelNb).TX)

            Set_ProgressBar(24)

            'Now Write the Waveform
            If Not WriteWave(PCDataFile(FileIndex).Alogs(PanelNb)) Then
                'Cancel this operation
                Exit Sub
            End If

            Set_ProgressBar(26)

            ' Among the section writers, only this one and WriteWave have their results checked
            ' here.
            If Not Write_Meas(PCDataFile(FileIndex).Alogs(PanelNb).MEAS) Then
                'Cancel this operation
                Exit Sub
            End If

            Set_ProgressBar(30)
            Write_Print(PCDataFile(FileIndex).Alogs(PanelNb).PRNT)
            Set_ProgressBar(36)
            Write_A_CAL(PCDataFile(FileIndex).Alogs(PanelNb).A_CAL)
            Set_ProgressBar(42)
            ' As in Write_StoreData, the DAC write uses the connected unit's software version.
            Write_DAC(PCDataFile(FileIndex).Alogs(PanelNb).DAC, Ref_Info_DFD.softwareVers)
            Set_ProgressBar(48)
            Write_TCG(PCDataFile(FileIndex).Alogs(PanelNb).TCG)
            Set_ProgressBar(54)
            Write_AWS(PCDataFile(FileIndex).Alogs(PanelNb).AWS)
            Set_ProgressBar(60)
            Write_AVG(PCDataFile(FileIndex).Alogs(PanelNb).AVG)
            Set_ProgressBar(66)
            Write_AGC(PCDataFile(FileIndex).Alogs(PanelNb).AGC)

            Dim loop_index As Integer

            For loop_index = 0 To 2
                Write_GATE(PCDataFile(FileIndex).Alogs(PanelNb).GATE(loop_index), loop_index, _
                           PCDataFile(FileIndex).Alogs(PanelNb).AMP.Detector.Value)
                ' Processes pending window messages between gate writes so the form can repaint.
                ' This can also run other event handlers while the transfer is still in progress.
                Application.DoEvents()
            Next loop_index

            Set_ProgressBar(78)
            Write_VIDEO(PCDataFile(FileIndex).Alogs(PanelNb).VIDEO)
            Set_ProgressBar(84)
            Write_P_OP(PCDataFile(FileIndex).Alogs(PanelNb).P_OP)
            Set_ProgressBar(86)

            ' User settings are written here but not in Write_StoreData.
            Write_User_Settings(PCDataFile(FileIndex).Alogs(PanelNb).UserSettings)

            Set_ProgressBar(90)
            Write_Notes(PCDataFile(FileIndex).Alogs(PanelNb).Notes)
            Set_ProgressBar(100)

        Catch

            MsgBox(My.Resources.RS_ErrorCode & "1007")

        End Try


    End Sub

#End Region

End Module
