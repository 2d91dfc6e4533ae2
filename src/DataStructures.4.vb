' Resets one panel's entry in the shared DFD collection to defaults, picking the entry by the
' panel number passed in. Each setting group on the entry (calibration, amplifier, gates,
' transmitter, measurement, DAC, AWS, AGC, AVG, beam, TCG, utilities, outputs, user settings,
' notes and video) is handled in turn. Each setting gets a label in Tag and its value as a string
' in Value. Most values become "0" through CStr(0), while text fields are emptied. Because labels
' are written together with values on every call, one call both names and clears each setting.
' Only the entry at PanelNb changes; other panels and any members not assigned here keep their
' contents.
Partial Public Module DataStructures

    'Reset the panel back to default values
    Public Sub ClearPanel(ByVal PanelNb As Integer)
        Dim culture As System.Globalization.CultureInfo
        culture = System.Windows.Forms.Application.CurrentCulture
        'Initilize variables for the current panel

        DFD(PanelNb).PRNT.Formt.Value = CStr(0)
        ' Every setting below is a Tag/Value pair: Tag holds the label text for the setting and
        ' Value holds the setting itself as a string. Resetting therefore means writing both
        ' halves, and the order of the two writes within a pair does not matter.
        DFD(PanelNb).Serial.Tag = "Serial Number"
        DFD(PanelNb).Serial.Value = CStr(0)                                                'Serial number
        ' SoftwareVer is assigned a plain number rather than a Tag/Value pair, so it gets no label
        ' here and is reset directly to zero.
        DFD(PanelNb).SoftwareVer = 0
        DFD(PanelNb).CAL.Delay.Value = CStr(0)                                                  'CAL
        DFD(PanelNb).CAL.Delay.Tag = "Delay"
        ' CStr(0) yields the string "0", so every calibration value reads back as zero text rather
        ' than as an empty field.
        DFD(PanelNb).CAL.Gain.Value = CStr(0)
        DFD(PanelNb).CAL.Gain.Tag = "Gain"
        DFD(PanelNb).CAL.Range.Value = CStr(0)
        DFD(PanelNb).CAL.Range.Tag = "Range"
        DFD(PanelNb).CAL.RefGain.Value = CStr(0)
        DFD(PanelNb).CAL.RefGain.Tag = "Ref Gain"
        DFD(PanelNb).CAL.Velocity.Value = CStr(0)
        DFD(PanelNb).CAL.Velocity.Tag = "Velocity"
        DFD(PanelNb).CAL.Zero.Value = CStr(0)
        DFD(PanelNb).CAL.Zero.Tag = "Zero"

        ' Amplifier settings. Frequency and FreqString are both labelled "Frequency", so the Tag
        ' text alone does not tell these two values apart.
        DFD(PanelNb).AMP.Frequency.Tag = "Frequency"
        DFD(PanelNb).AMP.Frequency.Value = CStr(0)
        DFD(PanelNb).AMP.Detector.Tag = "Detector"
        DFD(PanelNb).AMP.Detector.Value = CStr(0)
        DFD(PanelNb).AMP.Reject.Tag = "Reject"
        DFD(PanelNb).AMP.Reject.Value = CStr(0)
        DFD(PanelNb).AMP.Contour.Tag = "Contour"
        DFD(PanelNb).AMP.Contour.Value = CStr(0)
        DFD(PanelNb).AMP.FreqString.Tag = "Frequency"
        DFD(PanelNb).AMP.FreqString.Value = CStr(0)

        ' The three gates, indices 0, 1 and 2, get identical labels and values. Only these three
        ' indices are reset, so any other gate entries would keep whatever they held before.
        DFD(PanelNb).GATE(0).State.Tag = "Gate State"                           'GATE()
        DFD(PanelNb).GATE(0).State.Value = CStr(0)
        DFD(PanelNb).GATE(0).Start.Tag = "Gate Start"
        DFD(PanelNb).GATE(0).Start.Value = CStr(0)
        DFD(PanelNb).GATE(0).Width.Tag = "Gate Width"
        DFD(PanelNb).GATE(0).Width.Value = CStr(0)
        DFD(PanelNb).GATE(0).Level.Tag = "Gate Level"
        DFD(PanelNb).GATE(0).Level.Value = CStr(0)
        DFD(PanelNb).GATE(1).State.Tag = "Gate State"
        DFD(PanelNb).GATE(1).State.Value = CStr(0)
        DFD(PanelNb).GATE(1).Start.Tag = "Gate Start"
        DFD(PanelNb).GATE(1).Start.Value = CStr(0)
        DFD(PanelNb).GATE(1).Width.Tag = "Gate Width"
        DFD(PanelNb).GATE(1).Width.Value = CStr(0)
        DFD(PanelNb).GATE(1).Level.Tag = "Gate Level"
        DFD(PanelNb).GATE(1).Level.Value = CStr(0)
        DFD(PanelNb).GATE(2).State.Tag = "Gate State"
        DFD(PanelNb).GATE(2).State.Value = CStr(0)
        DFD(PanelNb).GATE(2).Start.Tag = "Gate Start"
        DFD(PanelNb).GATE(2).Start.Value = CStr(0)
        DFD(PanelNb).GATE(2).Width.Tag = "Gate Width"
        DFD(PanelNb).GATE(2).Width.Value = CStr(0)
        DFD(PanelNb).GATE(2).Level.Tag = "Gate Level"
        DFD(PanelNb).GATE(2).Level.Value = CStr(0)

        ' Transmitter settings. The pulse type is stored in the member named mode but is labelled
        ' "Type".
        DFD(PanelNb).TX.Width.Tag = "TX Width"                               'TX Panel
        DFD(PanelNb).TX.Width.Value = CStr(0)
        DFD(PanelNb).TX.Damping.Tag = "Damping"
        DFD(PanelNb).TX.Damping.Value = CStr(0)
        DFD(PanelNb).TX.mode.Tag = "Type"
        DFD(PanelNb).TX.mode.Value = CStr(0)
        DFD(PanelNb).TX.PRFMax.Tag = "PRF Max"
        DFD(PanelNb).TX.PRFMax.Value = CStr(0)
        DFD(PanelNb).TX.Volts.Tag = "Volts"
        DFD(PanelNb).TX.Volts.Value = CStr(0)
        DFD(PanelNb).TX.Edge.Tag = "Edge"
        DFD(PanelNb).TX.Edge.Value = CStr(0)
        'Measurement Panel
        DFD(PanelNb).MEAS.mode.Tag = "Mode"
        ' Measurement settings. Hud and Hud2 share the label "HUD". Code that looks a setting up
        ' by its Tag therefore cannot distinguish them and has to use the member itself.
        DFD(PanelNb).MEAS.mode.Value = CStr(0)
        DFD(PanelNb).MEAS.Trigger.Tag = "Trig Mode"
        DFD(PanelNb).MEAS.Trigger.Value = CStr(0)
        DFD(PanelNb).MEAS.Hud.Tag = "HUD"
        DFD(PanelNb).MEAS.Hud.Value = CStr(0)
        DFD(PanelNb).MEAS.Hud2.Tag = "HUD"
        DFD(PanelNb).MEAS.Hud2.Value = CStr(0)
        DFD(PanelNb).MEAS.TMin.Tag = "T-Min"
        DFD(PanelNb).MEAS.TMin.Value = CStr(0)
        DFD(PanelNb).MEAS.Blanking.Tag = "Blank"
        DFD(PanelNb).MEAS.Blanking.Value = CStr(0)
        DFD(PanelNb).MEAS.Angle.Tag = "Angle"
        DFD(PanelNb).MEAS.Angle.Value = CStr(0)
        DFD(PanelNb).MEAS.Thick.Tag = "Thick"
        DFD(PanelNb).MEAS.Thick.Value = CStr(0)
        DFD(PanelNb).MEAS.Distance.Tag = "Distance"
        DFD(PanelNb).MEAS.Distance.Value = CStr(0)
        DFD(PanelNb).MEAS.height.Tag = "Height"
        DFD(PanelNb).MEAS.height.Value = CStr(0)
        DFD(PanelNb).MEAS.Offset.Tag = "X-Off"
        DFD(PanelNb).MEAS.Offset.Value = CStr(0)

        DFD(PanelNb).A_CAL.DIST1.Tag = ""                                'Angle Calibration Panel
        ' The two angle-calibration distances have their values reset to "0" like the other
        ' numeric settings.
        DFD(PanelNb).A_CAL.DIST1.Value = CStr(0)
        DFD(PanelNb).A_CAL.DIST2.Tag = ""
        DFD(PanelNb).A_CAL.DIST2.Value = CStr(0)

        'DAC PANEL
        DFD(PanelNb).DAC.mode.Tag = "Mode"
        DFD(PanelNb).DAC.mode.Value = CStr(0)
        DFD(PanelNb).DAC.CurveSelect.Tag = "Curve Select"
        DFD(PanelNb).DAC.CurveSelect.Value = CStr(0)
        DFD(PanelNb).DAC.Trigger.Tag = "Trigger"
        DFD(PanelNb).DAC.Trigger.Value = CStr(0)
        ' For the DAC curve, only the point count in NumPoints is reset to "0". The individual
        ' curve points are not touched by this routine, so old point data stays in place after a
        ' reset.
        DFD(PanelNb).DAC.CurvesPoints.NumPoints.Tag = "DAC Curve Points"
        DFD(PanelNb).DAC.CurvesPoints.NumPoints.Value = CStr(0)
        DFD(PanelNb).DAC.Delay.Tag = "Delay"
        DFD(PanelNb).DAC.Delay.Value = CStr(0)
        DFD(PanelNb).DAC.Range.Tag = "Range"
        DFD(PanelNb).DAC.Range.Value = CStr(0)
        ' ValidDAC is a Boolean flag rather than a Tag/Value pair. Setting it to False marks the
        ' DAC as not valid once the panel has been cleared.
        DFD(PanelNb).DAC.ValidDAC = False
        DFD(PanelNb).DAC.RefGain.Tag = "Ref Gain"
        DFD(PanelNb).DAC.RefGain.Value = CStr(0)
        DFD(PanelNb).DAC.SplitDac.Tag = "Split DAC"
        DFD(PanelNb).DAC.SplitDac.Value = CStr(0)
        'AWS Panel
        DFD(PanelNb).AWS.mode.Tag = "Mode"
        ' AWS settings, each given its label and a "0" value.
        DFD(PanelNb).AWS.mode.Value = CStr(0)
        DFD(PanelNb).AWS.Reference.Tag = "Reference"
        DFD(PanelNb).AWS.Reference.Value = CStr(0)
        DFD(PanelNb).AWS.IndLevel.Tag = "Ind Level"
        DFD(PanelNb).AWS.IndLevel.Value = CStr(0)
        DFD(PanelNb).AWS.AttFactor.Tag = "Attenuation"
        DFD(PanelNb).AWS.AttFactor.Value = CStr(0)
        DFD(PanelNb).AWS.IndRating.Tag = "Ind Rating"
        DFD(PanelNb).AWS.IndRating.Value = CStr(0)

        'AGC Panel
        DFD(PanelNb).AGC.height.Tag = "Height"
        ' The AGC group has two settings, height and mode.
        DFD(PanelNb).AGC.height.Value = CStr(0)
        DFD(PanelNb).AGC.mode.Tag = "Mode"
        DFD(PanelNb).AGC.mode.Value = CStr(0)

        'AVG Panel
        DFD(PanelNb).AVG.mode.Tag = "Mode"
        ' The AVG group has the largest set of labelled settings in this routine. Several AVG
        ' labels differ from their member names, for example MatdB is shown as "Matt Atten".
        DFD(PanelNb).AVG.mode.Value = CStr(0)
        DFD(PanelNb).AVG.ProbeName.Tag = "Probe Name"
        DFD(PanelNb).AVG.ProbeName.Value = CStr(0)
        DFD(PanelNb).AVG.ProbeIndex.Tag = "Probe Index"
        DFD(PanelNb).AVG.ProbeIndex.Value = CStr(0)
        DFD(PanelNb).AVG.ProbeFreq.Tag = "Frequency"
        DFD(PanelNb).AVG.ProbeFreq.Value = CStr(0)
        DFD(PanelNb).AVG.MatdB.Tag = "Matt Atten"
        DFD(PanelNb).AVG.MatdB.Value = CStr(0)
        DFD(PanelNb).AVG.RefdB.Tag = "Reference db"
        DFD(PanelNb).AVG.RefdB.Value = CStr(0)
        DFD(PanelNb).AVG.TLoss.Tag = "TLoss"
        DFD(PanelNb).AVG.TLoss.Value = CStr(0)
        DFD(PanelNb).AVG.HoleRef.Tag = "Ref Size"
        DFD(PanelNb).AVG.HoleRef.Value = CStr(0)
        DFD(PanelNb).AVG.ERS.Tag = "ERS"
        DFD(PanelNb).AVG.ERS.Value = CStr(0)
        DFD(PanelNb).AVG.RefDis.Tag = "Reference Distance"
        DFD(PanelNb).AVG.RefDis.Value = CStr(0)
        DFD(PanelNb).AVG.AVGSens.Tag = "Sensitivity"
        DFD(PanelNb).AVG.AVGSens.Value = CStr(0)
        DFD(PanelNb).AVG.AVGRef.Tag = "Reference"
        DFD(PanelNb).AVG.AVGRef.Value = CStr(0)
        ' The member AVGSplitMode carries the label "Reference Gain", so searches by label text
        ' and by member name lead to different words.
        DFD(PanelNb).AVG.AVGSplitMode.Tag = "Reference Gain"
        DFD(PanelNb).AVG.AVGSplitMode.Value = CStr(0)
        DFD(PanelNb).AVG.Trigger.Tag = "Trigger"
        DFD(PanelNb).AVG.Trigger.Value = CStr(0)
        DFD(PanelNb).AVG.testVelocity.Tag = "TB Velocity"
        DFD(PanelNb).AVG.testVelocity.Value = CStr(0)
        DFD(PanelNb).AVG.HoleRef.Tag = "Ref Size"
        DFD(PanelNb).AVG.HoleRef.Value = CStr(0)
        DFD(PanelNb).AVG.HoleType.Tag = "Ref Type"
        DFD(PanelNb).AVG.HoleType.Value = CStr(0)

        'Beam Profile
        DFD(PanelNb).BEA.mode.Tag = "Mode"
        ' Beam profile settings: mode, start position and attenuation, each reset to "0".
        DFD(PanelNb).BEA.mode.Value = CStr(0)
        DFD(PanelNb).BEA.StartPos.Tag = "Start Pos"
        DFD(PanelNb).BEA.StartPos.Value = CStr(0)
        DFD(PanelNb).BEA.Attenuation.Tag = "Attenuation"
        DFD(PanelNb).BEA.Attenuation.Value = CStr(0)

        'TCG Panel
        DFD(PanelNb).TCG.mode.Tag = "Mode"
        ' TCG follows the same shape as the DAC group above. Only NumPoints is reset, not the
        ' curve points themselves, and there is no validity flag here to clear.
        DFD(PanelNb).TCG.mode.Value = CStr(0)
        DFD(PanelNb).TCG.CurveSelect.Tag = "Curve Select"
        DFD(PanelNb).TCG.CurveSelect.Value = CStr(0)
        DFD(PanelNb).TCG.CurvesPoints.NumPoints.Tag = "Curve Points"
        DFD(PanelNb).TCG.CurvesPoints.NumPoints.Value = CStr(0)
        DFD(PanelNb).TCG.Delay.Tag = "Delay"
        DFD(PanelNb).TCG.Delay.Value = CStr(0)
        DFD(PanelNb).TCG.Range.Tag = "Range"
        DFD(PanelNb).TCG.Range.Value = CStr(0)
        DFD(PanelNb).TCG.TCGRefGain.Tag = "TCG Ref Gain"
        DFD(PanelNb).TCG.TCGRefGain.Value = CStr(0)
        DFD(PanelNb).TCG.TCGUserGain.Tag = "TCG User Gain"
        DFD(PanelNb).TCG.TCGUserGain.Value = CStr(0)


        'UTILITIES Panel
        DFD(PanelNb).UTILS.Units.Tag = "Units"
        ' Utilities settings: units, clicks, alarm and smoothing, each labelled and set to "0".
        DFD(PanelNb).UTILS.Units.Value = CStr(0)
        DFD(PanelNb).UTILS.Click.Tag = "Clicks"
        DFD(PanelNb).UTILS.Click.Value = CStr(0)
        DFD(PanelNb).UTILS.Alarm.Tag = "Alarm"
        DFD(PanelNb).UTILS.Alarm.Value = CStr(0)
        DFD(PanelNb).UTILS.Smooth.Tag = "Smoothing"
        DFD(PanelNb).UTILS.Smooth.Value = CStr(0)

        'OUT UTILS
        DFD(PanelNb).P_OP.mode.Tag = "Mode"                  'O/P UTILS
        ' Output settings: mode, the two outputs and the trigger, each reset to "0".
        DFD(PanelNb).P_OP.mode.Value = CStr(0)
        DFD(PanelNb).P_OP.Output1.Tag = "Output 1"
        DFD(PanelNb).P_OP.Output1.Value = CStr(0)
        DFD(PanelNb).P_OP.Output2.Tag = "Output 2"
        DFD(PanelNb).P_OP.Output2.Value = CStr(0)
        DFD(PanelNb).P_OP.Trigger.Tag = "Trigger"
        DFD(PanelNb).P_OP.Trigger.Value = CStr(0)

        'User Settings
        DFD(PanelNb).UserSettings.UserKeys.Tag = "User Keys"
        ' Unlike the numeric-looking settings above, the user-setting Values are set to the empty
        ' string instead of "0".
        DFD(PanelNb).UserSettings.UserKeys.Value = ""
        DFD(PanelNb).UserSettings.MenuOptions.Tag = "Menu Options"
        DFD(PanelNb).UserSettings.MenuOptions.Value = ""

        'Notes Panel
        DFD(PanelNb).Notes.Label.Tag = "Label"
        ' Notes fields are free text, so each Value is emptied rather than given "0". Only their
        ' labels keep content after the reset.
        DFD(PanelNb).Notes.Label.Value = ""
        DFD(PanelNb).Notes.Location.Tag = "Location"
        DFD(PanelNb).Notes.Location.Value = ""
        DFD(PanelNb).Notes.Memo.Tag = "Memo"
        DFD(PanelNb).Notes.Memo.Value = ""
        DFD(PanelNb).Notes.Operator_Label.Tag = "Operator"
        DFD(PanelNb).Notes.Operator_Label.Value = ""
        DFD(PanelNb).Notes.Probe.Tag = "Probe"
        DFD(PanelNb).Notes.Probe.Value = ""
        DFD(PanelNb).Notes.Notes.Tag = "Notes"
        DFD(PanelNb).Notes.Notes.Value = ""

        'Video Settings
        DFD(PanelNb).VIDEO.mode.Tag = "Mode"
        ' Video settings are the last group reset. The routine only changes data in DFD: nothing
        ' is redrawn, sent or saved here, so any display or device update must come from the
        ' caller.
        DFD(PanelNb).VIDEO.mode.Value = CStr(0)
        DFD(PanelNb).VIDEO.Colour.Tag = "Colour Set"
        DFD(PanelNb).VIDEO.Colour.Value = CStr(0)
        DFD(PanelNb).VIDEO.Graticule.Tag = "Graticule"
        DFD(PanelNb).VIDEO.Graticule.Value = CStr(0)
        DFD(PanelNb).VIDEO.ScreenType.Tag = "Screen Type"
        DFD(PanelNb).VIDEO.ScreenType.Value = CStr(0)
        DFD(PanelNb).VIDEO.Brightness.Tag = "Brightness"
        DFD(PanelNb).VIDEO.Brightness.Value = CStr(0)


    End Sub

End Module
