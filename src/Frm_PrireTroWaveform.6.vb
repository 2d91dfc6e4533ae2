' Fills a calibration report form from one settings record and keeps a report copy matched to what
' is shown. Display_Cal copies the incoming record into the shared ReportData field. It then turns
' coded values into readable labels and writes each translated text back into ReportData, so the
' report holds words rather than codes. DisplayData fills the notes boxes and report notes, either
' from a passed record or from the DFD member at a given id. The other handlers copy the trace
' picture to the clipboard, place the context menu at the cursor and repaint the picture after a
' resize.
#Region " Imports "

Imports ZALNOTIX.DataStructures

#End Region

Partial Public Class Frm_PrireTroWaveform
    Inherits Form

#Region " Display Calibration "

    ''' <summary>
    ''' Fills every calibration tab label from one record. The lookup arrays below turn stored
    ''' indices into text, and their order is the mapping, so inserting an entry shifts every later
    ''' code. Blank entries in the TCG trigger and AGC arrays mark codes that have no text of their
    ''' own.
    ''' </summary>
    Public Sub Display_Cal(ByVal DFD As DFDType)
        Dim TopText() As String = {"1MHz", "2.25MHz", "5MHz", "10MHz", "15MHz", "Wide"}
        Dim DetectText() As String = {"-Ve HW", "+Ve HW", "Full Rectification", "RF"}
        Dim VoltsText() As String = {"100V", "150V", "200V", "250V", "300V", "350V", "400V", "450"}
        Dim TmpMeasMode() As String = {"Monitor", "Depth", "E-E", "TRIG", "G1-G2", "F-F", "Rubbish"}
        Dim SurfaceModeText() As String = {"Flat", "Concave", "Convex"}
        Dim TmpHUDArray() As String = {"Off", "On", "On", "On", "On", "On", "On", "On", "On", "On", "On"}
        Dim TmpHUDArray2() As String = {"Off", "Beampath distance", "Surface Distance", "Depth", "Height", "F-F"}
        Dim Tmpsparesearray() As String = {"Off", "-", "On"}
        Dim SearchText() As String = {"DAC", "DAC & -6/-12dB", "DAC & -6/-14dB", "DAC & -2/-6/-10dB", "DAC & -2dB", "DAC & -6dB", "DAC & -10dB"}
        Dim TxtCurve() As String = {"DAC", "DAC -2dB", "DAC -6dB", "DAC -10dB", "DAC -12dB", "DAC -14dB", "Gate Trigger"}
        Dim AWSmode() As String = {"Off", "Set AWS reference level", "On"}
        Dim UnitsText() As String = {"Metric", "Imperial", "Microseconds"}
        Dim ClickText() As String = {"Off", "Key Click", "Wheel Click", "Both"}
        Dim SmoothText() As String = {"Off", "Smooth", "Fill"}
        Dim AlarmText() As String = {"On", "Off"}
        Dim ScreenModeText() As String = {"PAL", "NTSC"}
        Dim GridText() As String = {"Off", "Full", "Sparse", "50%", "1/2 Skip", ""}
        Dim DamperText() As String = {"50", "400"}
        Dim ProbeTypeText() As String = {"OFF", "REF", "ON"}
        Dim TrigArray() As String = {"On", "Off"}
        Dim RefBloxArray() As String = {"Backwall", "Flat Bottom", "Side drilled hole"}
        Dim TCGTrigArray() As String = {"Trigger on curve", "", "", "", "", "", "Trigger on Gate"}
        Dim AVGmode() As String = {"Off", "Set Probe", "Set Attenuation", "Set Reference", "Set Signal", "On"}
        Dim AGCmode() As String = {"Off", "", "On"}

        Refresh_CalTab_Labels(DFD)

        'Copy the Current DFD into the Report Data DFD.
        ReportData = Copy_DFDType_Structure(DFD)

        ' The copy has to come first. DisplayData and the steps below overwrite ReportData fields
        ' with display text, and copying afterwards would put the raw codes back.
        DisplayData(DFD)

        'Range = Nominal Range
        Lbl_Range.Text = DFD.CAL.Range.Value
        ' These calibration values are shown exactly as stored, and ReportData keeps the copied
        ' values unchanged.
        Lbl_Delay.Text = DFD.CAL.Delay.Value
        Lbl_Velocity.Text = DFD.CAL.Velocity.Value
        Lbl_Zero.Text = DFD.CAL.Zero.Value
        Lbl_Gain.Text = DFD.CAL.Gain.Value
        Lbl_RefGain.Text = DFD.CAL.RefGain.Value

        ' When no frequency text is given, the numeric Frequency is shown and also written into
        ' the report's FreqString, so the report carries the number instead of "N/A".
        If DFD.AMP.FreqString.Value = "N/A" Then
            Lbl_Freq.Text = DFD.AMP.Frequency.Value
            ReportData.AMP.FreqString.Value = Lbl_Freq.Text
        Else
            Lbl_Freq.Text = DFD.AMP.FreqString.Value
        End If


        If DFD.AMP.Detector.Value = "N/A" Then
            Lbl_Detect.Text = "N/A"
            ReportData.AMP.Detector.Value = Lbl_Detect.Text
        Else
            ' Detector holds an index into DetectText, from 0 to 3. For example "2" gives "Full
            ' Rectification", and the report stores that text in place of the code.
            Lbl_Detect.Text = DetectText(CInt(DFD.AMP.Detector.Value))
            ReportData.AMP.Detector.Value = Lbl_Detect.Text
        End If


        Lbl_Contour.Text = DFD.AMP.Contour.Value

        Lbl_Reject.Text = DFD.AMP.Reject.Value

        ' The raw code and a lookup array go to IsTextNumeric. Whatever it returns is shown and
        ' replaces the code in ReportData; every later IsTextNumeric call follows this pattern.
        Lbl_Type.Text = IsTextNumeric({"Single", "Double"}, DFD.TX.mode.Value)
        ReportData.TX.mode.Value = Lbl_Type.Text

        Lbl_TxWidth.Text = DFD.TX.Width.Value

        'Display Damping if Toggle State Is "On" (Value = 1)
        If DFD.TX.Damping.Value <> "N/A" Then
            ' A usable Damping value decides which setting the row shows: its Tag names the row
            ' and its value goes through DamperText. Otherwise the row takes Edge's Tag and shows
            ' the raw Edge value, and ReportData's Edge stays as copied.
            Lbl_Edge_Name.Text = DFD.TX.Damping.Tag
            Lbl_Edge.Text = IsTextNumeric(DamperText, DFD.TX.Damping.Value)
            ReportData.TX.Damping.Value = Lbl_Edge.Text
        Else
            Lbl_Edge_Name.Text = DFD.TX.Edge.Tag
            'Display Edge if Toggle State Is "Off" (Value = 0)
            Lbl_Edge.Text = DFD.TX.Edge.Value
        End If

        Lbl_TXPRFMax.Text = DFD.TX.PRFMax.Value

        ' InStr returns the 1-based position of "N/A", and any nonzero position counts as True, so
        ' a value such as "N/A V" is shown as plain "N/A".
        If InStr(DFD.TX.Volts.Value, "N/A") Then
            Lbl_Volts.Text = "N/A"
            ReportData.TX.Volts.Value = Lbl_Volts.Text
        Else
            Lbl_Volts.Text = IsTextNumeric(VoltsText, DFD.TX.Volts.Value)
            ReportData.TX.Volts.Value = Lbl_Volts.Text
        End If


        If DFD.AMP.Detector.Value = "N/A" Then

        End If

        '#6.5.1		15/2/18 - Set gates to '0' if not 1 or 2 from remote master.  This will stop gates being turned on after a calibration
        '                       is transferred ( Fix new gate issue from 2.0 software).

        If DFD.GATE(0).State.Value = "N/A" Then
            ' States reported as "N/A" are rewritten to 0 in the record's gate array before the
            ' visibility tests below read them.
            DFD.GATE(0).State.Value = 0
        End If

        If DFD.GATE(1).State.Value = "N/A" Then
            DFD.GATE(1).State.Value = 0
        End If

        If DFD.GATE(2).State.Value = "N/A" Then
            DFD.GATE(2).State.Value = 0
        End If

        ' The gates tab is shown when at least one of the three gates has a state above zero. Val
        ' reads only leading digits, so "2" counts as on, while "0" or text counts as off.
        If Val(DFD.GATE(GateA).State.Value) > 0 Or Val(DFD.GATE(GateB).State.Value) > 0 Or Val(DFD.GATE(GateIFT).State.Value) > 0 Then

            TAB_GATES.Visible = True

        Else

            TAB_GATES.Visible = False

        End If

        ' Each gate block follows one rule. On shows the group with its start, width and level.
        ' Off hides the group, clears those three labels so values from an earlier record do not
        ' linger, and stores "Off" in the report.
        If Val(DFD.GATE(GateA).State.Value) > 0 Then

            GrpBox_Gate1.Visible = True

            Lbl_G1_State.Text = "On"
            ReportData.GATE(GateA).State.Value = Lbl_G1_State.Text
            Lbl_G1_Start.Text = DFD.GATE(0).Start.Value
            Lbl_G1_Stop.Text = DFD.GATE(GateA).Width.Value
            Lbl_G1_Level.Text = DFD.GATE(0).Level.Value

        Else

            GrpBox_Gate1.Visible = False

            Lbl_G1_State.Text = "Off"
            ReportData.GATE(GateA).State.Value = Lbl_G1_State.Text
            Lbl_G1_Start.Text = ""
            Lbl_G1_Stop.Text = ""
            Lbl_G1_Level.Text = ""

        End If

        If Val(DFD.GATE(GateB).State.Value) > 0 Then

            GrpBox_Gate2.Visible = True

            Lbl_G2_State.Text = "On"
            ReportData.GATE(GateB).State.Value = Lbl_G2_State.Text
            Lbl_G2_Start.Text = DFD.GATE(1).Start.Value
            Lbl_G2_Stop.Text = DFD.GATE(GateB).Width.Value
            Lbl_G2_Level.Text = DFD.GATE(1).Level.Value

        Else

            GrpBox_Gate2.Visible = False

            Lbl_G2_State.Text = "Off"
            ReportData.GATE(GateB).State.Value = Lbl_G2_State.Text
            Lbl_G2_Start.Text = ""
            Lbl_G2_Stop.Text = ""
            Lbl_G2_Level.Text = ""

        End If

        ' The IFT gate reads start, width and level all from its own GateIFT entry.
        If Val(DFD.GATE(GateIFT).State.Value) > 0 Then

            GrpBox_GateIFT.Visible = True

            Lbl_IFT_State.Text = "On"
            ReportData.GATE(GateIFT).State.Value = Lbl_IFT_State.Text
            Lbl_IFT_Start.Text = DFD.GATE(GateIFT).Start.Value
            Lbl_IFT_Stop.Text = DFD.GATE(GateIFT).Width.Value
            Lbl_IFT_Level.Text = DFD.GATE(GateIFT).Level.Value

        Else

            GrpBox_GateIFT.Visible = False

            Lbl_IFT_State.Text = "Off"
            ReportData.GATE(GateIFT).State.Value = Lbl_IFT_State.Text
            Lbl_IFT_Start.Text = ""
            Lbl_IFT_Stop.Text = ""
            Lbl_IFT_Level.Text = ""

        End If

        ' The measurement mode code is translated through TmpMeasMode, and the text replaces the
        ' code in ReportData.MEAS.mode.
        Lbl_MeasMode.Text = IsTextNumeric(TmpMeasMode, DFD.MEAS.mode.Value)
        ReportData.MEAS.mode.Value = Lbl_MeasMode.Text

        Lbl_Trig_mode.Text = IsTextNumeric(SurfaceModeText, DFD.MEAS.CSurfaceMode.Value)
        ReportData.MEAS.Trigger.Value = Lbl_Trig_mode.Text

        ' The values "N/A", Nothing and "BEL" are skipped, leaving the label and report as they
        ' were. Hud2 is handled after Hud and writes the same label and report field, so when both
        ' are usable the Hud2 text is kept.
        If DFD.MEAS.Hud.Value <> "N/A" And DFD.MEAS.Hud.Value <> Nothing And DFD.MEAS.Hud.Value <> "BEL" Then
            Lbl_Hud.Text = IsTextNumeric(TmpHUDArray, DFD.MEAS.Hud.Value)
            ReportData.MEAS.Hud.Value = Lbl_Hud.Text
        End If

        If DFD.MEAS.Hud2.Value <> "N/A" And DFD.MEAS.Hud2.Value <> Nothing And DFD.MEAS.Hud2.Value <> "BEL" Then
            Lbl_Hud.Text = IsTextNumeric(TmpHUDArray2, DFD.MEAS.Hud2.Value)
            ReportData.MEAS.Hud.Value = Lbl_Hud.Text
        End If

        ' TMin reuses TmpHUDArray, where index 0 is "Off" and every index from 1 to 10 is "On".
        Lbl_TMin.Text = IsTextNumeric(TmpHUDArray, DFD.MEAS.TMin.Value)
        ReportData.MEAS.TMin.Value = Lbl_TMin.Text

        Lbl_Distance.Text = DFD.MEAS.Distance.Value

        ' An empty height leaves Lbl_Height holding whatever it showed before.
        If DFD.MEAS.height.Value <> "" Then
            ' Heights of 2000 or more show as "--" in both label and report. For example "2500"
            ' gives "--", while "12.5" is shown unchanged and the report keeps the copied value.
            If Val(DFD.MEAS.height.Value) >= 2000 Then
                Lbl_Height.Text = "--"
                ReportData.MEAS.height.Value = Lbl_Height.Text
            Else
                Lbl_Height.Text = DFD.MEAS.height.Value
            End If
        End If

        Lbl_Blank.Text = DFD.MEAS.Blanking.Value

        Lbl_Angle.Text = DFD.MEAS.Angle.Value

        Lbl_Thick.Text = DFD.MEAS.Thick.Value

        Lbl_Xoff.Text = DFD.MEAS.Offset.Value

        Lbl_TXPRFMax.Text = DFD.TX.PRFMax.Value

        ' Each optional feature tab below is visible only when its mode code equals one specific
        ' string: "2" for DAC, API, AWS, TCG and beam align, "5" for AVG and "1" for AGC. Any
        ' other value, including "N/A", hides the tab and leaves its labels and report fields
        ' untouched.
        If DFD.DAC.mode.Value = "2" Then
            'DAC Mode ON
            TAB_DAC.Visible = True

            Lbl_DAC_Mode.Text = IsTextNumeric(Tmpsparesearray, DFD.DAC.mode.Value)
            ReportData.DAC.mode.Value = Lbl_DAC_Mode.Text

            Lbl_DAC_CurveSelect.Text = IsTextNumeric(SearchText, DFD.DAC.CurveSelect.Value)
            ReportData.DAC.CurveSelect.Value = Lbl_DAC_CurveSelect.Text

            Lbl_DAC_Trigger.Text = IsTextNumeric(TxtCurve, DFD.DAC.Trigger.Value)
            ReportData.DAC.Trigger.Value = Lbl_DAC_Trigger.Text

            Lbl_DAC_Delay.Text = DFD.DAC.Delay.Value

            Lbl_DAC_Range.Text = DFD.DAC.Range.Value

            Lbl_DAC_RefGain.Text = DFD.DAC.RefGain.Value

            ' An empty reference gain is shown and reported as "N/A"; a non-empty one stays as
            ' copied.
            If Lbl_DAC_RefGain.Text = "" Then
                Lbl_DAC_RefGain.Text = "N/A"
                ReportData.DAC.RefGain.Value = Lbl_DAC_RefGain.Text
            End If

        Else

            'DAC MODE OFF
            TAB_DAC.Visible = False

        End If

        'Api Display
        If DFD.API.State.Value = "2" Then

            'API Mode ON
            Tab_API.Visible = True

            LBL_API_MODE.Text = IsTextNumeric(ProbeTypeText, DFD.API.State.Value)
            ReportData.API.State.Value = LBL_API_MODE.Text

            'disp depth indication
            If DFD.API.DepthIndication.Value > 9999 Then
                ' Depth indications above 9999 show as "--", and the report gets the same text.
                ' For example "12000" gives "--", while "350" is shown as stored.
                Lbl_API_DepthI.Text = "--"
                ReportData.API.DepthIndication.Value = Lbl_API_DepthI.Text
            Else
                Lbl_API_DepthI.Text = DFD.API.DepthIndication.Value
            End If

            'Disp KFactor
            LBL_API_KFactor.Text = DFD.API.KFactor.Value

            'Disp Depth Ref
            Lbl_API_DepthR.Text = DFD.API.DepthReference.Value

        Else
            'API MODE OFF
            Tab_API.Visible = False

        End If

        'AWS Display
        If DFD.AWS.mode.Value = "2" Then
            'AWS Mode ON
            TAB_AWS.Visible = True

            Lbl_AWS_Mode.Text = IsTextNumeric(AWSmode, DFD.AWS.mode.Value)
            ReportData.AWS.mode.Value = Lbl_AWS_Mode.Text

            ' For each of the three AWS readings, a value above 99999 becomes "----" in both label
            ' and report. Smaller values are shown through CStr, and the report keeps the copied
            ' value.
            Lbl_AWS_Ref.Text = CStr(DFD.AWS.Reference.Value)
            'AWS Mode Hide Fields
            If Val(DFD.AWS.IndLevel.Value) > 99999 Then
                Lbl_IndLevel.Text = "----"
                ReportData.AWS.IndLevel.Value = Lbl_IndLevel.Text
            Else
                Lbl_IndLevel.Text = CStr(DFD.AWS.IndLevel.Value)
            End If
            If Val(DFD.AWS.AttFactor.Value) > 99999 Then
                Lbl_AWS_AttenFactor.Text = "----"
                ReportData.AWS.AttFactor.Value = Lbl_AWS_AttenFactor.Text
            Else
                Lbl_AWS_AttenFactor.Text = CStr(DFD.AWS.AttFactor.Value)
            End If
            If Val(DFD.AWS.IndRating.Value) > 99999 Then
                Lbl_IndRatng.Text = "----"
                ReportData.AWS.IndRating.Value = Lbl_IndRatng.Text
            Else
                Lbl_IndRatng.Text = CStr(DFD.AWS.IndRating.Value)
            End If
        Else
            TAB_AWS.Visible = False

        End If

        'AVG Display
        If DFD.AVG.mode.Value = "5" Then
            'avg mode ON
            TAB_AVG.Visible = True

            Lbl_AVGMode.Text = IsTextNumeric(AVGmode, DFD.AVG.mode.Value)
            ReportData.AVG.mode.Value = Lbl_AVGMode.Text

            Lbl_AVGERS.Text = DFD.AVG.ERS.Value

            ' Hole type 0, the first RefBloxArray entry, has no hole size, so the size shows
            ' "INF"; other types show HoleRef. The type text comes from the same lookup in both
            ' branches.
            If DFD.AVG.HoleType.Value = 0 Then
                Lbl_AVGRefSize.Text = "INF"
                Lbl_AVGRefType.Text = IsTextNumeric(RefBloxArray, DFD.AVG.HoleType.Value)
            Else
                Lbl_AVGRefSize.Text = DFD.AVG.HoleRef.Value
                Lbl_AVGRefType.Text = IsTextNumeric(RefBloxArray, DFD.AVG.HoleType.Value)
            End If

            ' The report takes the displayed size, so a type 0 record carries "INF" rather than
            ' the stored HoleRef.
            ReportData.AVG.HoleRef.Value = Lbl_AVGRefSize.Text

            Lbl_AVGRefPoint.Text = DFD.AVG.RefDis.Value

            Lbl_AVGFrequency.Text = DFD.AVG.ProbeFreq.Value

            Lbl_AVGMattDB.Text = DFD.AVG.MatdB.Value

            Lbl_AVGTBVel.Text = DFD.AVG.testVelocity.Value

            Lbl_AVGTLoss.Text = DFD.AVG.TLoss.Value

            Lbl_AVGTrigger.Text = IsTextNumeric(TCGTrigArray, DFD.AVG.Trigger.Value)
            ReportData.AVG.Trigger.Value = Lbl_AVGTrigger.Text

        Else
            'avg mode OFF
            TAB_AVG.Visible = False

        End If

        'Tcg Tab Display
        If DFD.TCG.mode.Value = "2" Then
            'Tcg Mode ON
            TAB_TCG.Visible = True

            Lbl_TCG_Mode.Text = IsTextNumeric(AGCmode, DFD.TCG.mode.Value)
            ReportData.TCG.mode.Value = Lbl_TCG_Mode.Text

            ' The TCG curve selection is translated through the two-entry On/Off array.
            Lbl_TCG_CurveSelect.Text = IsTextNumeric(TrigArray, DFD.TCG.CurveSelect.Value)
            ReportData.TCG.CurveSelect.Value = Lbl_TCG_CurveSelect.Text

            Lbl_TCGDelay.Text = DFD.TCG.Delay.Value

            Lbl_TCGRange.Text = DFD.TCG.Range.Value

            Lbl_TCGRefGain.Text = DFD.TCG.TCGRefGain.Value

        Else
            'TCG OFF
            TAB_TCG.Visible = False
        End If

        'Display AGC
        If DFD.AGC.mode.Value = "1" Then
            TAB_AGC.Visible = True

            Lbl_AGC_Mode.Text = IsTextNumeric({"Off", "On"}, DFD.AGC.mode.Value)
            ReportData.AGC.mode.Value = Lbl_AGC_Mode.Text

            ' The percent sign is added for display, and the report stores the text with the sign;
            ' for example "80" becomes "80%".
            Lbl_AGC_Height.Text = DFD.AGC.height.Value & "%"
            ReportData.AGC.height.Value = Lbl_AGC_Height.Text

        Else
            'AGC OFF
            TAB_AGC.Visible = False
        End If


        'Display Beam Align
        If DFD.BEA.mode.Value = "2" Then
            TAB_BEA.Visible = True

            ' Beam align reuses the AGCmode array for its mode text.
            Lbl_BEAMode.Text = IsTextNumeric(AGCmode, DFD.BEA.mode.Value)
            ReportData.BEA.mode.Value = Lbl_BEAMode.Text

            Lbl_BEAStartPos.Text = DFD.BEA.StartPos.Value

            Lbl_BEAAttenuation.Text = DFD.BEA.Attenuation.Value

        Else
            TAB_BEA.Visible = False
        End If

        'Utils 1
        Lbl_Utils_Units.Text = IsTextNumeric(UnitsText, DFD.UTILS.Units.Value)
        ' Each utility and video setting here is an index translated through its own array, and
        ' the text replaces the code in the report.
        ReportData.UTILS.Units.Value = Lbl_Utils_Units.Text

        'Utils 2
        Lbl_Utils_Click.Text = IsTextNumeric(ClickText, DFD.UTILS.Click.Value)
        ReportData.UTILS.Click.Value = Lbl_Utils_Click.Text

        'Utils 3
        Lbl_Utils_Smooth.Text = IsTextNumeric(SmoothText, DFD.UTILS.Smooth.Value)
        ReportData.UTILS.Smooth.Value = Lbl_Utils_Smooth.Text

        'Utils 4
        Lbl_Units_Alarm.Text = IsTextNumeric(AlarmText, DFD.UTILS.Alarm.Value)
        ReportData.UTILS.Alarm.Value = Lbl_Units_Alarm.Text

        'Utils 5a
        Lbl_Screen_Type.Text = IsTextNumeric(ScreenModeText, DFD.VIDEO.mode.Value)
        ReportData.VIDEO.mode.Value = Lbl_Screen_Type.Text

        Lbl_Brightness.Text = DFD.VIDEO.Brightness.Value

        Lbl_Graticle.Text = IsTextNumeric(GridText, DFD.VIDEO.Graticule.Value)
        ReportData.VIDEO.Graticule.Value = Lbl_Graticle.Text


        'Utils 5b
        If Char.IsNumber(DFD.VIDEO.Colour.Value, 0) = True Then

            ' Only the first character is tested for a digit, and the value must be non-empty for
            ' Char.IsNumber. One colour index picks a row of DFD_Screen_Colour whose columns 0, 1
            ' and 2 give the text, trace and background colours. Only the text colour goes into
            ' the report.
            Lbl_Text_Colour.Text = DFD_Screen_Colour(CInt(DFD.VIDEO.Colour.Value), 0)
            ReportData.VIDEO.Colour.Value = Lbl_Text_Colour.Text
            Lbl_Trace_Colour.Text = DFD_Screen_Colour(CInt(DFD.VIDEO.Colour.Value), 1)
            Lbl_Background_Colour.Text = DFD_Screen_Colour(CInt(DFD.VIDEO.Colour.Value), 2)

        End If

        Exit Sub
        Resume Next

    End Sub

#End Region

#Region " Display Notes "

    ''' <summary>
    ''' Fills the label, location, operator, probe and three notes boxes from a passed record, and
    ''' copies the first four into ReportData. An invalid record clears every box and report note
    ''' and repaints the picture. Any exception, such as a Nothing notes string, ends in a message
    ''' box instead of reaching the caller.
    ''' </summary>
    Private Sub DisplayData(ByVal DFD As DFDType)
        Try

            If DFD.IsValid Then 'DFD Holds Data 

                '15/01/14 - Changed Fields to Display from Structure Notes text
                Txt_Label.Text = DFD.Notes.Label.Value
                ReportData.Notes.Label.Value = Txt_Label.Text

                Txt_Location.Text = DFD.Notes.Location.Value
                ReportData.Notes.Location.Value = Txt_Location.Text

                Txt_OperName.Text = DFD.Notes.Operator_Label.Value
                ReportData.Notes.Operator_Label.Value = Txt_OperName.Text

                Txt_Probe.Text = DFD.Notes.Probe.Value
                ReportData.Notes.Probe.Value = Txt_Probe.Text

                ' Notes are split into 25-character boxes. 60 characters give 25, 25 and the last
                ' 10; 40 give 25 and 15 with the third box empty; exactly 25 or 50 fill one or two
                ' boxes completely. The third box takes everything past 50, so it is not limited
                ' to 25.
                If DFD.Notes.Notes.Value.Length > 25 Then
                    Txt_Notes1.Text = DFD.Notes.Notes.Value.Substring(0, 25)
                    If DFD.Notes.Notes.Value.Length > 50 Then
                        Txt_Notes2.Text = DFD.Notes.Notes.Value.Substring(25, 25)
                        Txt_Notes3.Text = DFD.Notes.Notes.Value.Substring(50, DFD.Notes.Notes.Value.Length - 50)
                    Else
                        Txt_Notes2.Text = DFD.Notes.Notes.Value.Substring(25, DFD.Notes.Notes.Value.Length - 25)
                        Txt_Notes3.Text = ""
                    End If
                Else
                    ' A substring from 0 for the full length returns the whole string, including
                    ' an empty one.
                    Txt_Notes1.Text = DFD.Notes.Notes.Value.Substring(0, DFD.Notes.Notes.Value.Length)
                    Txt_Notes2.Text = ""
                    Txt_Notes3.Text = ""
                End If

            Else 'DFD is Empty

                '15/01/14 - Changed Fields to Display from Structure Notes text
                Txt_Label.Text = ""
                ReportData.Notes.Label.Value = Txt_Label.Text
                Txt_Location.Text = ""
                ReportData.Notes.Location.Value = Txt_Location.Text
                Txt_OperName.Text = ""
                ReportData.Notes.Operator_Label.Value = Txt_OperName.Text
                Txt_Probe.Text = ""
                ReportData.Notes.Probe.Value = Txt_Probe.Text
                Txt_Notes1.Text = ""
                Txt_Notes2.Text = ""
                Txt_Notes3.Text = ""
                PictureBox1.Refresh()   'Force Image Area to Clear - Bug #2007
            End If
        Catch
            MsgBox(My.Resources.RS_ErrorCode & "4006 - Error in DisplayData Proc")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the same boxes as the record overload, but reads the record at CurrID from the DFD
    ''' member. It has no Try, so an exception reaches the caller.
    ''' </summary>
    Private Sub DisplayData(ByVal CurrID As Integer)
        Dim TmpDisplayStr As String
        ' Ids above 100 are named as ALOG entries offset by 100, and the rest as panels: 103 gives
        ' "ALOG 3" and 7 gives "Panel 7".
        If CurrID > 100 Then
            TmpDisplayStr = "ALOG " & CurrID - 100
        Else
            TmpDisplayStr = "Panel " & CurrID
        End If
        If DFD(CurrID).IsValid Then 'DFD Holds Data 
            Txt_Label.Text = DFD(CurrID).Notes.Label.Value
            ReportData.Notes.Label.Value = Txt_Label.Text

            Txt_Location.Text = DFD(CurrID).Notes.Location.Value
            ReportData.Notes.Location.Value = Txt_Location.Text

            Txt_OperName.Text = DFD(CurrID).Notes.Operator_Label.Value
            ReportData.Notes.Operator_Label.Value = Txt_OperName.Text

            Txt_Probe.Text = DFD(CurrID).Notes.Probe.Value
            ReportData.Notes.Probe.Value = Txt_Probe.Text

            ' Uses the same 25-character split as the record overload.
            If DFD(CurrID).Notes.Notes.Value.Length > 25 Then
                Txt_Notes1.Text = DFD(CurrID).Notes.Notes.Value.Substring(0, 25)
                If DFD(CurrID).Notes.Notes.Value.Length > 50 Then
                    Txt_Notes2.Text = DFD(CurrID).Notes.Notes.Value.Substring(25, 25)
                    Txt_Notes3.Text = DFD(CurrID).Notes.Notes.Value.Substring(50, DFD(CurrID).Notes.Notes.Value.Length - 50)
                Else
                    Txt_Notes2.Text = DFD(CurrID).Notes.Notes.Value.Substring(25, DFD(CurrID).Notes.Notes.Value.Length - 25)
                    Txt_Notes3.Text = ""
                End If
            Else
                Txt_Notes1.Text = DFD(CurrID).Notes.Notes.Value.Substring(0, DFD(CurrID).Notes.Notes.Value.Length)
                Txt_Notes2.Text = ""
                Txt_Notes3.Text = ""
            End If
        Else 'DFD is Empty

            Txt_Label.Text = ""
            ReportData.Notes.Label.Value = Txt_Label.Text
            Txt_Location.Text = ""
            ReportData.Notes.Location.Value = Txt_Location.Text
            Txt_OperName.Text = ""
            ReportData.Notes.Operator_Label.Value = Txt_OperName.Text
            Txt_Probe.Text = ""
            ReportData.Notes.Probe.Value = Txt_Probe.Text
            Txt_Notes1.Text = ""
            Txt_Notes2.Text = ""
            Txt_Notes3.Text = ""
            PictureBox1.Refresh()   'Force Image Area to Clear - Bug #2007
        End If
    End Sub

#End Region

#Region " Print Current DFD & AScan to Clipboard "


    ''' <summary>
    ''' Renders PictureBox1 at its current size into a new bitmap, puts it on the clipboard in place
    ''' of earlier contents, then confirms with a message.
    ''' </summary>
    Private Sub CtxMenu_ClipboardAlog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtxMenu_ClipboardAlog.Click

        Dim bmpForm As Bitmap
        Dim bmpFile As String
        ' Width and height are read once, so the bitmap and the capture rectangle match.
        ' DrawToBitmap draws the control's own rendering rather than the screen, so overlapping
        ' windows do not appear in the image.
        Dim PW As Integer = PictureBox1.Width
        Dim PH As Integer = PictureBox1.Height

        'Create a bitmap of the size of the ScreenDump drawing area (Picturebox1)
        bmpForm = New Bitmap(PW, PH)

        'Find out the name of the bitmap file.
        bmpFile = Application.UserAppDataPath & "\ASCANIMAGE.bmp"

        'Save the image of the form to the bitmap.
        PictureBox1.DrawToBitmap(bmpForm, New Rectangle(0, 0, PW, PH))

        System.Windows.Forms.Clipboard.Clear()
        System.Windows.Forms.Clipboard.SetImage(bmpForm)


        MsgBox("AScan Copied to Clipboard")

    End Sub

    ''' <summary>
    ''' MousePosition is in screen coordinates, the same as the menu's Left and Top, so the opened
    ''' menu is moved to sit at the cursor.
    ''' </summary>
    Private Sub Ctx_Clipboard_Opened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ctx_Clipboard.Opened
        Ctx_Clipboard.Left = MousePosition.X
        Ctx_Clipboard.Top = MousePosition.Y
    End Sub

#End Region


    ''' <summary>
    ''' Refresh invalidates the control and repaints it at once, so its drawing is redone at the new
    ''' size.
    ''' </summary>
    Private Sub PictureBox1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Resize
        PictureBox1.Refresh()
    End Sub

End Class
