' Resets and duplicates the DFDType settings record, whose members are grouped by panel
' (calibration, amplitude, three gates, pulser, measurement, DAC, AWS, AGC, AVG, beam, TCG,
' utilities, outputs, user settings, notes, video), and most of them pair a display Tag with a
' Value. ClearPanel works in place on the caller's record through its ByRef parameter: it writes
' each listed Tag and blanks each Value. Copy_DFDType_Structure builds a new record. It first runs
' InitialiseDFDTypeStruct on a local, then writes the same Tag literals and takes each Value from
' the source. The two routines list the same fields with the same Tag text, so a field or label
' added or renamed in one must be mirrored in the other. Option Strict Off lets numeric literals
' be stored in Value fields through implicit conversion.
Option Strict Off
Option Explicit On

Imports System.Convert
Imports System.Math
Imports System.Type

Partial Public Module DataStructures

    '*********************************************************************************
    'Name: Clear Panel
    'Inputs: DFD
    'Returns: None
    'This function initialises a DFD structure to default values.
    Sub ClearPanel(ByRef DFD As DFDType)
        ' Each Tag is rewritten along with each Value, so a record that had no labels, or
        ' different ones, comes out with the standard labels. Fields not named in this routine
        ' keep whatever they held on entry. These include PRNT.Formt.Tag and any members of
        ' CurvesPoints other than NumPoints.
        Dim TestCulture As System.Globalization.CultureInfo = System.Windows.Forms.Application.CurrentCulture

        'file
        DFD.PRNT.Formt.Value = ""

        ' Serial gets both its label and a blank Value, while PRNT.Formt above has only its Value
        ' blanked and its Tag left as it was.
        DFD.Serial.Tag = "Serial Number"
        DFD.Serial.Value = ""

        ' SoftwareVer has no Tag and is set straight to 0 rather than to an empty string.
        DFD.SoftwareVer = 0
        'Cal Panel
        DFD.CAL.Delay.Value = ""
        ' Within each pair the order of Tag and Value does not matter, because the two assignments
        ' touch separate members.
        DFD.CAL.Delay.Tag = "Delay"
        DFD.CAL.Gain.Value = ""
        DFD.CAL.Gain.Tag = "Gain"
        DFD.CAL.Range.Value = ""
        DFD.CAL.Range.Tag = "Range"
        DFD.CAL.RefGain.Value = ""
        DFD.CAL.RefGain.Tag = "Ref Gain"
        DFD.CAL.Velocity.Value = ""
        DFD.CAL.Velocity.Tag = "Velocity"
        DFD.CAL.Zero.Value = ""
        DFD.CAL.Zero.Tag = "Zero"

        'Freq/Mode Panel
        DFD.AMP.Frequency.Tag = "Frequency"
        DFD.AMP.Frequency.Value = ""
        DFD.AMP.Detector.Tag = "Detect"
        DFD.AMP.Detector.Value = ""
        DFD.AMP.Reject.Tag = "Reject"
        DFD.AMP.Reject.Value = ""
        DFD.AMP.Contour.Tag = "Contour"
        DFD.AMP.Contour.Value = ""
        ' FreqString is given the same Tag text as Frequency, so Tags are not unique and a Tag
        ' alone does not pick out one field.
        DFD.AMP.FreqString.Tag = "Frequency"
        DFD.AMP.FreqString.Value = ""

        'Gate panels
        DFD.GATE(0).State.Tag = "Gate State"
        ' The gates are reached by the fixed indexes 0, 1 and 2. GATE must already have room for
        ' at least three entries, because nothing here creates it, and any entries past index 2
        ' are left untouched.
        DFD.GATE(0).State.Value = ""
        DFD.GATE(0).Start.Tag = "Gate Start"
        DFD.GATE(0).Start.Value = ""
        DFD.GATE(0).Width.Tag = "Gate Width"
        DFD.GATE(0).Width.Value = ""
        DFD.GATE(0).Level.Tag = "Gate Level"
        DFD.GATE(0).Level.Value = ""

        DFD.GATE(1).State.Tag = "Gate State"
        DFD.GATE(1).State.Value = ""
        DFD.GATE(1).Start.Tag = "Gate Start"
        DFD.GATE(1).Start.Value = ""
        DFD.GATE(1).Width.Tag = "Gate Width"
        DFD.GATE(1).Width.Value = ""
        DFD.GATE(1).Level.Tag = "Gate Level"
        DFD.GATE(1).Level.Value = ""

        DFD.GATE(2).State.Tag = "Gate State"
        DFD.GATE(2).State.Value = ""
        DFD.GATE(2).Start.Tag = "Gate Start"
        DFD.GATE(2).Start.Value = ""
        DFD.GATE(2).Width.Tag = "Gate Width"
        DFD.GATE(2).Width.Value = ""
        DFD.GATE(2).Level.Tag = "Gate Level"
        DFD.GATE(2).Level.Value = ""

        'Pulser Receiver Panel
        DFD.TX.Width.Tag = "TX Width"
        DFD.TX.Width.Value = ""
        DFD.TX.Damping.Tag = "Damping"
        DFD.TX.Damping.Value = ""
        DFD.TX.mode.Tag = "Type"
        DFD.TX.mode.Value = ""
        DFD.TX.PRFMax.Tag = "PRF Max"
        DFD.TX.PRFMax.Value = ""
        DFD.TX.Volts.Tag = "Volts"
        DFD.TX.Volts.Value = ""
        DFD.TX.Edge.Tag = "Edge"
        DFD.TX.Edge.Value = ""


        'Meas Panel
        DFD.MEAS.mode.Tag = "Mode"
        DFD.MEAS.mode.Value = ""
        DFD.MEAS.Trigger.Tag = "Trig Mode"
        DFD.MEAS.Trigger.Value = ""
        DFD.MEAS.Hud.Tag = "HUD"
        DFD.MEAS.Hud.Value = ""
        ' Hud2 shares the HUD label with Hud, another case where two fields carry identical Tag
        ' text.
        DFD.MEAS.Hud2.Tag = "HUD"
        DFD.MEAS.Hud2.Value = ""
        DFD.MEAS.TMin.Tag = "T-Min"
        DFD.MEAS.TMin.Value = ""
        DFD.MEAS.Blanking.Tag = "Blank"
        DFD.MEAS.Blanking.Value = ""
        DFD.MEAS.Angle.Tag = "Angle"
        DFD.MEAS.Angle.Value = ""
        DFD.MEAS.Thick.Tag = "Thick"
        DFD.MEAS.Thick.Value = ""
        DFD.MEAS.Distance.Tag = "Distance"
        DFD.MEAS.Distance.Value = ""
        DFD.MEAS.height.Tag = "Height"
        DFD.MEAS.height.Value = ""
        DFD.MEAS.Offset.Tag = "X-Off"
        DFD.MEAS.Offset.Value = ""

        ' Both A_CAL distances get empty Tags; every other Tag written in this routine is a
        ' non-empty label.
        DFD.A_CAL.DIST1.Tag = ""
        DFD.A_CAL.DIST1.Value = ""
        DFD.A_CAL.DIST2.Tag = ""
        DFD.A_CAL.DIST2.Value = ""

        'DAC Panel
        DFD.DAC.mode.Tag = "Mode"
        ' The DAC, AWS, AVG, BEA and TCG mode Values start at "0", while the TX, MEAS, AGC, P_OP
        ' and VIDEO modes are blanked. After a clear, code reading one of those five panel modes
        ' sees "0", not an empty string.
        DFD.DAC.mode.Value = "0"
        DFD.DAC.CurveSelect.Tag = "Curve Select"
        DFD.DAC.CurveSelect.Value = ""
        DFD.DAC.Trigger.Tag = "Trigger"
        DFD.DAC.Trigger.Value = ""
        DFD.DAC.CurvesPoints.NumPoints.Tag = "DAC Curve Points"
        ' Only the point count of the DAC curve is reset; any other members of CurvesPoints keep
        ' their previous contents.
        DFD.DAC.CurvesPoints.NumPoints.Value = ""
        DFD.DAC.Delay.Tag = "Delay"
        DFD.DAC.Delay.Value = ""
        DFD.DAC.Range.Tag = "Range"
        DFD.DAC.Range.Value = ""
        ' ValidDAC is a flag with no Tag and is reset to False, so a cleared record never keeps a
        ' True value from before the clear.
        DFD.DAC.ValidDAC = False
        DFD.DAC.RefGain.Tag = "Ref Gain"
        DFD.DAC.RefGain.Value = ""
        DFD.DAC.SplitDac.Tag = "Split DAC"
        DFD.DAC.SplitDac.Value = ""

        'AWS Panel
        DFD.AWS.mode.Tag = "Mode"
        DFD.AWS.mode.Value = "0"
        DFD.AWS.Reference.Tag = "Reference"
        DFD.AWS.Reference.Value = ""
        DFD.AWS.IndLevel.Tag = "Ind Level"
        DFD.AWS.IndLevel.Value = ""
        DFD.AWS.AttFactor.Tag = "Attenuation"
        DFD.AWS.AttFactor.Value = ""
        DFD.AWS.IndRating.Tag = "Ind Rating"
        DFD.AWS.IndRating.Value = ""

        DFD.AGC.height.Tag = "Height"
        DFD.AGC.height.Value = ""
        DFD.AGC.mode.Tag = "Mode"
        DFD.AGC.mode.Value = ""

        'AVG variables
        DFD.AVG.mode.Tag = "Mode"
        DFD.AVG.mode.Value = "0"
        DFD.AVG.ProbeName.Tag = "Probe Name"
        DFD.AVG.ProbeName.Value = ""
        DFD.AVG.ProbeIndex.Tag = "Probe Index"
        DFD.AVG.ProbeIndex.Value = ""
        DFD.AVG.ProbeFreq.Tag = "Frequency"
        DFD.AVG.ProbeFreq.Value = ""
        DFD.AVG.MatdB.Tag = "Matt Atten"
        DFD.AVG.MatdB.Value = ""
        DFD.AVG.RefdB.Tag = "Reference db"
        DFD.AVG.RefdB.Value = ""
        DFD.AVG.TLoss.Tag = "TLoss"
        DFD.AVG.TLoss.Value = ""
        DFD.AVG.HoleRef.Tag = "Ref Size"
        DFD.AVG.HoleRef.Value = ""
        DFD.AVG.ERS.Tag = "ERS"
        DFD.AVG.ERS.Value = ""
        DFD.AVG.RefDis.Tag = "Reference Distance"
        DFD.AVG.RefDis.Value = ""
        DFD.AVG.AVGSens.Tag = "Sensitivity"
        DFD.AVG.AVGSens.Value = ""
        DFD.AVG.AVGRef.Tag = "Reference"
        DFD.AVG.AVGRef.Value = ""
        DFD.AVG.AVGSplitMode.Tag = "Reference Gain"
        DFD.AVG.AVGSplitMode.Value = ""
        DFD.AVG.Trigger.Tag = "Trigger"
        DFD.AVG.Trigger.Value = ""
        DFD.AVG.testVelocity.Tag = "TB Velocity"
        DFD.AVG.testVelocity.Value = ""
        ' HoleRef is written twice in this routine, and this later assignment is the one that
        ' stays. For example, after a clear HoleRef.Value holds 0, implicitly converted under
        ' Option Strict Off, not the empty string set a few lines above; HoleType likewise ends at
        ' 0.
        DFD.AVG.HoleRef.Tag = "Ref Size"
        DFD.AVG.HoleRef.Value = 0
        DFD.AVG.HoleType.Tag = "Ref Type"
        DFD.AVG.HoleType.Value = 0

        'BEAM Panel 
        DFD.BEA.mode.Tag = "Mode"
        ' BEA is the fourth panel whose mode starts at "0"; its StartPos and Attenuation are
        ' blanked like the plain fields.
        DFD.BEA.mode.Value = "0"
        DFD.BEA.StartPos.Tag = "Start Pos"
        DFD.BEA.StartPos.Value = ""
        DFD.BEA.Attenuation.Tag = "Attenuation"
        DFD.BEA.Attenuation.Value = ""



        'TCG Panel
        DFD.TCG.mode.Tag = "Mode"
        DFD.TCG.mode.Value = "0"
        DFD.TCG.CurveSelect.Tag = "Curve Select"
        DFD.TCG.CurveSelect.Value = ""
        DFD.TCG.CurvesPoints.NumPoints.Tag = "Curve Points"
        ' As with DAC, only NumPoints of the TCG curve is reset here; the TCG curve data itself is
        ' not touched.
        DFD.TCG.CurvesPoints.NumPoints.Value = ""
        DFD.TCG.Delay.Tag = "Delay"
        DFD.TCG.Delay.Value = ""
        DFD.TCG.Range.Tag = "Range"
        DFD.TCG.Range.Value = ""
        DFD.TCG.TCGRefGain.Tag = "TCG Ref Gain"
        DFD.TCG.TCGRefGain.Value = ""
        DFD.TCG.TCGUserGain.Tag = "TCG User Gain"
        DFD.TCG.TCGUserGain.Value = ""
        'Utilities Panel
        DFD.UTILS.Units.Tag = "Units"
        DFD.UTILS.Units.Value = ""
        DFD.UTILS.Click.Tag = "Clicks"
        DFD.UTILS.Click.Value = ""
        DFD.UTILS.Alarm.Tag = "Alarm"
        DFD.UTILS.Alarm.Value = ""
        DFD.UTILS.Smooth.Tag = "Smoothing"
        DFD.UTILS.Smooth.Value = ""

        DFD.P_OP.mode.Tag = "Mode"
        ' The P_OP mode is blanked, not set to "0", unlike the DAC, AWS, AVG, BEA and TCG modes.
        DFD.P_OP.mode.Value = ""
        DFD.P_OP.Output1.Tag = "Output 1"
        DFD.P_OP.Output1.Value = ""
        DFD.P_OP.Output2.Tag = "Output 2"
        DFD.P_OP.Output2.Value = ""
        DFD.P_OP.Trigger.Tag = "Trigger"
        DFD.P_OP.Trigger.Value = ""

        DFD.UserSettings.UserKeys.Tag = "User Keys"
        DFD.UserSettings.UserKeys.Value = ""
        DFD.UserSettings.MenuOptions.Tag = "Menu Options"
        DFD.UserSettings.MenuOptions.Value = ""

        'Notes Panel
        DFD.Notes.Label.Tag = "Label"
        DFD.Notes.Label.Value = ""
        DFD.Notes.Location.Tag = "Location"
        DFD.Notes.Location.Value = ""
        DFD.Notes.Memo.Tag = "Memo"
        DFD.Notes.Memo.Value = ""
        DFD.Notes.Operator_Label.Tag = "Operator"
        DFD.Notes.Operator_Label.Value = ""
        DFD.Notes.Probe.Tag = "Probe"
        DFD.Notes.Probe.Value = ""
        DFD.Notes.Notes.Tag = "Notes"
        DFD.Notes.Notes.Value = ""

        'Video Panel
        DFD.VIDEO.mode.Tag = "Mode"
        ' This is the last group reset. The routine returns nothing, and the caller sees every
        ' change through the ByRef parameter.
        DFD.VIDEO.mode.Value = ""
        DFD.VIDEO.Colour.Tag = "Colour Set"
        DFD.VIDEO.Colour.Value = ""
        DFD.VIDEO.Graticule.Tag = "Graticule"
        DFD.VIDEO.Graticule.Value = ""
        DFD.VIDEO.ScreenType.Tag = "Screen Type"
        DFD.VIDEO.ScreenType.Value = ""
        DFD.VIDEO.Brightness.Tag = "Brightness"
        DFD.VIDEO.Brightness.Value = ""

    End Sub

    '*********************************************************************************
    'Name: Copy DFD Type to DFD Type 
    'Inputs: dfd
    'Returns: dfd
    'This function copies a DFDType structure created elsewhere into DFD structure held here
    Function Copy_DFDType_Structure(ByVal DFD As DFDType) As DFDType

        ' The result is assembled in a fresh local instead of returning DFD, and DFD is only read,
        ' never written, so the caller's source record is unchanged after the call.
        Dim TDFD As DFDType
        ' InitialiseDFDTypeStruct runs before any field is set, so every assignment below
        ' overrides what it left. Any field not listed here takes its value from that call, not
        ' from DFD: PRNT.Formt.Tag and any CurvesPoints members other than NumPoints.
        InitialiseDFDTypeStruct(TDFD)
        Dim TestCulture As System.Globalization.CultureInfo = System.Windows.Forms.Application.CurrentCulture

        'file panel
        TDFD.PRNT.Formt.Value = DFD.PRNT.Formt.Value

        ' Tags are written from literals rather than copied, so each listed Tag in the result
        ' holds the standard label whatever DFD had. For example, a source CAL.Gain.Tag of "G"
        ' still yields "Gain". Only the Values, plus the untagged SoftwareVer and ValidDAC, come
        ' from the source.
        TDFD.Serial.Tag = "Serial Number"
        TDFD.Serial.Value = DFD.Serial.Value

        ' SoftwareVer is copied from the source, so the returned record carries the source's
        ' value.
        TDFD.SoftwareVer = DFD.SoftwareVer
        'Cal Panel
        TDFD.CAL.Delay.Value = DFD.CAL.Delay.Value
        TDFD.CAL.Delay.Tag = "Delay"
        TDFD.CAL.Gain.Value = DFD.CAL.Gain.Value
        TDFD.CAL.Gain.Tag = "Gain"
        TDFD.CAL.Range.Value = DFD.CAL.Range.Value
        TDFD.CAL.Range.Tag = "Range"
        TDFD.CAL.RefGain.Value = DFD.CAL.RefGain.Value
        TDFD.CAL.RefGain.Tag = "Ref Gain"
        TDFD.CAL.Velocity.Value = DFD.CAL.Velocity.Value
        TDFD.CAL.Velocity.Tag = "Velocity"
        TDFD.CAL.Zero.Value = DFD.CAL.Zero.Value
        TDFD.CAL.Zero.Tag = "Zero"

        'Freq/Mode Panel
        TDFD.AMP.Frequency.Tag = "Frequency"
        TDFD.AMP.Frequency.Value = DFD.AMP.Frequency.Value
        TDFD.AMP.Detector.Tag = "Detect"
        TDFD.AMP.Detector.Value = DFD.AMP.Detector.Value
        TDFD.AMP.Reject.Tag = "Reject"
        TDFD.AMP.Reject.Value = DFD.AMP.Reject.Value
        TDFD.AMP.Contour.Tag = "Contour"
        TDFD.AMP.Contour.Value = DFD.AMP.Contour.Value
        TDFD.AMP.FreqString.Tag = "Frequency"
        TDFD.AMP.FreqString.Value = DFD.AMP.FreqString.Value

        'Gate panels
        TDFD.GATE(0).State.Tag = "Gate State"
        ' Gates are copied by the fixed indexes 0 to 2, so both DFD.GATE and TDFD.GATE must be
        ' indexable up to 2. Entries past index 2 are not copied.
        TDFD.GATE(0).State.Value = DFD.GATE(0).State.Value
        TDFD.GATE(0).Start.Tag = "Gate Start"
        TDFD.GATE(0).Start.Value = DFD.GATE(0).Start.Value
        TDFD.GATE(0).Width.Tag = "Gate Width"
        TDFD.GATE(0).Width.Value = DFD.GATE(0).Width.Value
        TDFD.GATE(0).Level.Tag = "Gate Level"
        TDFD.GATE(0).Level.Value = DFD.GATE(0).Level.Value

        TDFD.GATE(1).State.Tag = "Gate State"
        ' String.Copy gives gate 1's State a distinct string instance with the same characters,
        ' while the other Values take the source's reference, which reads the same because strings
        ' are immutable. String.Copy throws ArgumentNullException when its argument is Nothing,
        ' whereas the plain assignments accept Nothing.
        TDFD.GATE(1).State.Value = String.Copy(DFD.GATE(1).State.Value)
        TDFD.GATE(1).Start.Tag = "Gate Start"
        TDFD.GATE(1).Start.Value = DFD.GATE(1).Start.Value
        TDFD.GATE(1).Width.Tag = "Gate Width"
        TDFD.GATE(1).Width.Value = DFD.GATE(1).Width.Value
        TDFD.GATE(1).Level.Tag = "Gate Level"
        TDFD.GATE(1).Level.Value = DFD.GATE(1).Level.Value

        TDFD.GATE(2).State.Tag = "Gate State"
        TDFD.GATE(2).State.Value = DFD.GATE(2).State.Value
        TDFD.GATE(2).Start.Tag = "Gate Start"
        TDFD.GATE(2).Start.Value = DFD.GATE(2).Start.Value
        TDFD.GATE(2).Width.Tag = "Gate Width"
        TDFD.GATE(2).Width.Value = DFD.GATE(2).Width.Value
        TDFD.GATE(2).Level.Tag = "Gate Level"
        TDFD.GATE(2).Level.Value = DFD.GATE(2).Level.Value

        'Pulser Receiver Panel
        TDFD.TX.Width.Tag = "TX Width"
        TDFD.TX.Width.Value = DFD.TX.Width.Value
        TDFD.TX.Damping.Tag = "Damping"
        TDFD.TX.Damping.Value = DFD.TX.Damping.Value
        TDFD.TX.mode.Tag = "Type"
        TDFD.TX.mode.Value = DFD.TX.mode.Value
        TDFD.TX.PRFMax.Tag = "PRF Max"
        TDFD.TX.PRFMax.Value = DFD.TX.PRFMax.Value
        TDFD.TX.Volts.Tag = "Volts"
        TDFD.TX.Volts.Value = DFD.TX.Volts.Value
        TDFD.TX.Edge.Tag = "Edge"
        TDFD.TX.Edge.Value = DFD.TX.Edge.Value


        'Meas Panel
        TDFD.MEAS.mode.Tag = "Mode"
        TDFD.MEAS.mode.Value = DFD.MEAS.mode.Value
        TDFD.MEAS.Trigger.Tag = "Trig Mode"
        TDFD.MEAS.Trigger.Value = DFD.MEAS.Trigger.Value
        TDFD.MEAS.Hud.Tag = "HUD"
        TDFD.MEAS.Hud.Value = DFD.MEAS.Hud.Value
        TDFD.MEAS.Hud2.Tag = "HUD"
        TDFD.MEAS.Hud2.Value = DFD.MEAS.Hud2.Value
        TDFD.MEAS.TMin.Tag = "T-Min"
        TDFD.MEAS.TMin.Value = DFD.MEAS.TMin.Value
        TDFD.MEAS.Blanking.Tag = "Blank"
        TDFD.MEAS.Blanking.Value = DFD.MEAS.Blanking.Value
        TDFD.MEAS.Angle.Tag = "Angle"
        TDFD.MEAS.Angle.Value = DFD.MEAS.Angle.Value
        TDFD.MEAS.Thick.Tag = "Thick"
        TDFD.MEAS.Thick.Value = DFD.MEAS.Thick.Value
        TDFD.MEAS.Distance.Tag = "Distance"
        TDFD.MEAS.Distance.Value = DFD.MEAS.Distance.Value
        TDFD.MEAS.height.Tag = "Height"
        TDFD.MEAS.height.Value = DFD.MEAS.height.Value
        TDFD.MEAS.Offset.Tag = "X-Off"
        TDFD.MEAS.Offset.Value = DFD.MEAS.Offset.Value

        ' The A_CAL distances get empty Tags here too, matching ClearPanel.
        TDFD.A_CAL.DIST1.Tag = ""
        TDFD.A_CAL.DIST1.Value = DFD.A_CAL.DIST1.Value
        TDFD.A_CAL.DIST2.Tag = ""
        TDFD.A_CAL.DIST2.Value = DFD.A_CAL.DIST2.Value

        'DAC Panel
        TDFD.DAC.mode.Tag = "Mode"
        ' Modes are copied exactly as they are. A source DAC mode of "" stays "" in the result,
        ' even though ClearPanel would have set it to "0".
        TDFD.DAC.mode.Value = DFD.DAC.mode.Value
        TDFD.DAC.CurveSelect.Tag = "Curve Select"
        TDFD.DAC.CurveSelect.Value = DFD.DAC.CurveSelect.Value
        TDFD.DAC.Trigger.Tag = "Trigger"
        TDFD.DAC.Trigger.Value = DFD.DAC.Trigger.Value
        TDFD.DAC.CurvesPoints.NumPoints.Tag = "DAC Curve Points"
        ' Only NumPoints is taken from the source DAC curve; any other CurvesPoints members in the
        ' result come from InitialiseDFDTypeStruct, not from DFD.
        TDFD.DAC.CurvesPoints.NumPoints.Value = DFD.DAC.CurvesPoints.NumPoints.Value
        TDFD.DAC.Delay.Tag = "Delay"
        TDFD.DAC.Delay.Value = DFD.DAC.Delay.Value
        TDFD.DAC.Range.Tag = "Range"
        TDFD.DAC.Range.Value = DFD.DAC.Range.Value
        ' ValidDAC is copied along with the Values, so the result's flag matches the source even
        ' when the curve members it may describe were not copied.
        TDFD.DAC.ValidDAC = DFD.DAC.ValidDAC
        TDFD.DAC.RefGain.Tag = "Ref Gain"
        TDFD.DAC.RefGain.Value = DFD.DAC.RefGain.Value
        TDFD.DAC.SplitDac.Tag = "Split DAC"
        TDFD.DAC.SplitDac.Value = DFD.DAC.SplitDac.Value

        'AWS Panel
        TDFD.AWS.mode.Tag = "Mode"
        TDFD.AWS.mode.Value = DFD.AWS.mode.Value
        TDFD.AWS.Reference.Tag = "Reference"
        TDFD.AWS.Reference.Value = DFD.AWS.Reference.Value
        TDFD.AWS.IndLevel.Tag = "Ind Level"
        TDFD.AWS.IndLevel.Value = DFD.AWS.IndLevel.Value
        TDFD.AWS.AttFactor.Tag = "Attenuation"
        TDFD.AWS.AttFactor.Value = DFD.AWS.AttFactor.Value
        TDFD.AWS.IndRating.Tag = "Ind Rating"
        TDFD.AWS.IndRating.Value = DFD.AWS.IndRating.Value

        TDFD.AGC.height.Tag = "Height"
        TDFD.AGC.height.Value = DFD.AGC.height.Value
        TDFD.AGC.mode.Tag = "Mode"
        TDFD.AGC.mode.Value = DFD.AGC.mode.Value

        'AVG variables
        TDFD.AVG.mode.Tag = "Mode"
        TDFD.AVG.mode.Value = DFD.AVG.mode.Value
        TDFD.AVG.ProbeName.Tag = "Probe Name"
        TDFD.AVG.ProbeName.Value = DFD.AVG.ProbeName.Value
        TDFD.AVG.ProbeIndex.Tag = "Probe Index"
        TDFD.AVG.ProbeIndex.Value = DFD.AVG.ProbeIndex.Value
        TDFD.AVG.ProbeFreq.Tag = "Frequency"
        TDFD.AVG.ProbeFreq.Value = DFD.AVG.ProbeFreq.Value
        TDFD.AVG.MatdB.Tag = "Matt Atten"
        TDFD.AVG.MatdB.Value = DFD.AVG.MatdB.Value
        TDFD.AVG.RefdB.Tag = "Reference db"
        TDFD.AVG.RefdB.Value = DFD.AVG.RefdB.Value
        TDFD.AVG.TLoss.Tag = "TLoss"
        TDFD.AVG.TLoss.Value = DFD.AVG.TLoss.Value
        TDFD.AVG.HoleRef.Tag = "Ref Size"
        TDFD.AVG.HoleRef.Value = DFD.AVG.HoleRef.Value
        TDFD.AVG.ERS.Tag = "ERS"
        TDFD.AVG.ERS.Value = DFD.AVG.ERS.Value
        TDFD.AVG.RefDis.Tag = "Reference Distance"
        TDFD.AVG.RefDis.Value = DFD.AVG.RefDis.Value
        TDFD.AVG.AVGSens.Tag = "Sensitivity"
        TDFD.AVG.AVGSens.Value = DFD.AVG.AVGSens.Value
        TDFD.AVG.AVGRef.Tag = "Reference"
        TDFD.AVG.AVGRef.Value = DFD.AVG.AVGRef.Value
        TDFD.AVG.AVGSplitMode.Tag = "Reference Gain"
        TDFD.AVG.AVGSplitMode.Value = DFD.AVG.AVGSplitMode.Value
        TDFD.AVG.Trigger.Tag = "Trigger"
        TDFD.AVG.Trigger.Value = DFD.AVG.Trigger.Value
        TDFD.AVG.testVelocity.Tag = "TB Velocity"
        TDFD.AVG.testVelocity.Value = DFD.AVG.testVelocity.Value
        ' HoleRef is copied a second time from the same source field, so the repeat leaves the
        ' result as it was after the first copy.
        TDFD.AVG.HoleRef.Tag = "Ref Size"
        TDFD.AVG.HoleRef.Value = DFD.AVG.HoleRef.Value
        TDFD.AVG.HoleType.Tag = "Ref Type"
        TDFD.AVG.HoleType.Value = DFD.AVG.HoleType.Value

        'BEAM Panel 
        TDFD.BEA.mode.Tag = "Mode"
        TDFD.BEA.mode.Value = DFD.BEA.mode.Value
        TDFD.BEA.StartPos.Tag = "Start Pos"
        TDFD.BEA.StartPos.Value = DFD.BEA.StartPos.Value
        TDFD.BEA.Attenuation.Tag = "Attenuation"
        TDFD.BEA.Attenuation.Value = DFD.BEA.Attenuation.Value


        'TCG Panel
        TDFD.TCG.mode.Tag = "Mode"
        TDFD.TCG.mode.Value = DFD.TCG.mode.Value
        TDFD.TCG.CurveSelect.Tag = "Curve Select"
        TDFD.TCG.CurveSelect.Value = DFD.TCG.CurveSelect.Value
        TDFD.TCG.CurvesPoints.NumPoints.Tag = "Curve Points"
        ' As with DAC, the TCG curve contributes only its NumPoints to the result.
        TDFD.TCG.CurvesPoints.NumPoints.Value = DFD.TCG.CurvesPoints.NumPoints.Value
        TDFD.TCG.Delay.Tag = "Delay"
        TDFD.TCG.Delay.Value = DFD.TCG.Delay.Value
        TDFD.TCG.Range.Tag = "Range"
        TDFD.TCG.Range.Value = DFD.TCG.Range.Value
        TDFD.TCG.TCGRefGain.Tag = "TCG Ref Gain"
        TDFD.TCG.TCGRefGain.Value = DFD.TCG.TCGRefGain.Value
        TDFD.TCG.TCGUserGain.Tag = "TCG User Gain"
        TDFD.TCG.TCGUserGain.Value = DFD.TCG.TCGUserGain.Value
        'Utilities Panel
        TDFD.UTILS.Units.Tag = "Units"
        TDFD.UTILS.Units.Value = DFD.UTILS.Units.Value
        TDFD.UTILS.Click.Tag = "Clicks"
        TDFD.UTILS.Click.Value = DFD.UTILS.Click.Value
        TDFD.UTILS.Alarm.Tag = "Alarm"
        TDFD.UTILS.Alarm.Value = DFD.UTILS.Alarm.Value
        TDFD.UTILS.Smooth.Tag = "Smoothing"
        TDFD.UTILS.Smooth.Value = DFD.UTILS.Smooth.Value

        TDFD.P_OP.mode.Tag = "Mode"
        TDFD.P_OP.mode.Value = DFD.P_OP.mode.Value
        TDFD.P_OP.Output1.Tag = "Output 1"
        TDFD.P_OP.Output1.Value = DFD.P_OP.Output1.Value
        TDFD.P_OP.Output2.Tag = "Output 2"
        TDFD.P_OP.Output2.Value = DFD.P_OP.Output2.Value
        TDFD.P_OP.Trigger.Tag = "Trigger"
        TDFD.P_OP.Trigger.Value = DFD.P_OP.Trigger.Value

        TDFD.UserSettings.UserKeys.Tag = "User Keys"
        TDFD.UserSettings.UserKeys.Value = DFD.UserSettings.UserKeys.Value
        TDFD.UserSettings.MenuOptions.Tag = "Menu Options"
        TDFD.UserSettings.MenuOptions.Value = DFD.UserSettings.MenuOptions.Value

        'Notes Panel
        TDFD.Notes.Label.Tag = "Label"
        TDFD.Notes.Label.Value = DFD.Notes.Label.Value
        TDFD.Notes.Location.Tag = "Location"
        TDFD.Notes.Location.Value = DFD.Notes.Location.Value
        TDFD.Notes.Memo.Tag = "Memo"
        TDFD.Notes.Memo.Value = DFD.Notes.Memo.Value
        TDFD.Notes.Operator_Label.Tag = "Operator"
        TDFD.Notes.Operator_Label.Value = DFD.Notes.Operator_Label.Value
        TDFD.Notes.Probe.Tag = "Probe"
        TDFD.Notes.Probe.Value = DFD.Notes.Probe.Value
        TDFD.Notes.Notes.Tag = "Notes"
        TDFD.Notes.Notes.Value = DFD.Notes.Notes.Value

        'Video Panel
        TDFD.VIDEO.mode.Tag = "Mode"
        TDFD.VIDEO.mode.Value = DFD.VIDEO.mode.Value
        TDFD.VIDEO.Colour.Tag = "Colour Set"
        TDFD.VIDEO.Colour.Value = DFD.VIDEO.Colour.Value
        TDFD.VIDEO.Graticule.Tag = "Graticule"
        TDFD.VIDEO.Graticule.Value = DFD.VIDEO.Graticule.Value
        TDFD.VIDEO.ScreenType.Tag = "Screen Type"
        TDFD.VIDEO.ScreenType.Value = DFD.VIDEO.ScreenType.Value
        TDFD.VIDEO.Brightness.Tag = "Brightness"
        ' Brightness is the last field copied. Any field of DFDType missing from this list would
        ' silently keep its InitialiseDFDTypeStruct value.
        TDFD.VIDEO.Brightness.Value = DFD.VIDEO.Brightness.Value

        ' The caller gets a separate record. Assigning it over an existing record replaces that
        ' record's listed Values with DFD's, and its Tags with the standard labels.
        Return TDFD

    End Function

End Module
