' Shows, on the calibration tab, the name of each setting for one DFD entry by copying each
' setting's Tag into the matching label's Text. Every value comes from
' DataStructures.DFD(CurrDFD), grouped as CAL, AMP, TX, MEAS, GATE, DAC, AVG, AWS, AGC, TCG,
' VIDEO, UTILS, BEA and API. Only label captions change here; setting values are not read or
' written. Option Strict Off lets each Tag be assigned straight to Text, whatever Tag's declared
' type, with any conversion done at run time. One Try block covers all the assignments, so any
' failure stops the update at that point.
Option Strict Off
Option Explicit On

Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid
Imports System.Math

Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports SpreadsheetGear


Partial Public Class Frm_PrireTroWaveform
    Inherits System.Windows.Forms.Form


#Region "System Generated Code"


    ' Labels
#End Region

    ''' <summary>
    ''' CurrDFD is used directly as the index into DataStructures.DFD and is not checked first. If
    ''' it is out of range, the first access throws before any label is set, so every label keeps
    ''' its old caption and the error message appears.
    ''' </summary>
    Private Sub Refresh_CalTab_Labels(ByVal CurrDFD As Integer)
        Try
            ' Calibration group: range, delay, velocity, zero, gain and reference gain names.
            Lbl_Range_Name.Text = DataStructures.DFD(CurrDFD).CAL.Range.Tag
            Lbl_Delay_Name.Text = DataStructures.DFD(CurrDFD).CAL.Delay.Tag
            Lbl_Velocity_Name.Text = DataStructures.DFD(CurrDFD).CAL.Velocity.Tag
            Lbl_Zero_Name.Text = DataStructures.DFD(CurrDFD).CAL.Zero.Tag
            Lbl_Gain_Name.Text = DataStructures.DFD(CurrDFD).CAL.Gain.Tag
            Lbl_RefGain_Name.Text = DataStructures.DFD(CurrDFD).CAL.RefGain.Tag
            ' Amplifier and transmitter tags follow. TX.mode feeds the label named Type, not one
            ' named Mode.
            Lbl_Frequency_Name.Text = DataStructures.DFD(CurrDFD).AMP.Frequency.Tag
            Lbl_Detect_Name.Text = DataStructures.DFD(CurrDFD).AMP.Detector.Tag
            Lbl_Contour_Name.Text = DataStructures.DFD(CurrDFD).AMP.Contour.Tag
            Lbl_Reject_Name.Text = DataStructures.DFD(CurrDFD).AMP.Reject.Tag
            Lbl_TXPRFMax_Name.Text = DataStructures.DFD(CurrDFD).TX.PRFMax.Tag
            lbl_TxWidth_Name.Text = DataStructures.DFD(CurrDFD).TX.Width.Tag
            Lbl_Volts_Name.Text = DataStructures.DFD(CurrDFD).TX.Volts.Tag
            Lbl_Edge_Name.Text = DataStructures.DFD(CurrDFD).TX.Edge.Tag
            Lbl_Type_Name.Text = DataStructures.DFD(CurrDFD).TX.mode.Tag
            ' Measurement group. MEAS.Offset feeds the Xoff label.
            Lbl_MeasMode_Name.Text = DataStructures.DFD(CurrDFD).MEAS.mode.Tag
            Lbl_Hud_Name.Text = DataStructures.DFD(CurrDFD).MEAS.Hud.Tag
            Lbl_Trig_Mode_Name.Text = DataStructures.DFD(CurrDFD).MEAS.Trigger.Tag
            Lbl_TMin_Name.Text = DataStructures.DFD(CurrDFD).MEAS.TMin.Tag
            Lbl_Blank_Name.Text = DataStructures.DFD(CurrDFD).MEAS.Blanking.Tag
            Lbl_Angle_Name.Text = DataStructures.DFD(CurrDFD).MEAS.Angle.Tag
            Lbl_Thick_Name.Text = DataStructures.DFD(CurrDFD).MEAS.Thick.Tag
            Lbl_Xoff_Name.Text = DataStructures.DFD(CurrDFD).MEAS.Offset.Tag
            Lbl_Distance_Name.Text = DataStructures.DFD(CurrDFD).MEAS.Distance.Tag
            Lbl_Height_Name.Text = DataStructures.DFD(CurrDFD).MEAS.height.Tag
            ' GATE(0), GATE(1) and GATE(2) map to the G1, G2 and IFT label sets in that order.
            ' Each gate's Width tag goes to that gate's Stop label, so the captions name the gate
            ' width field.
            Lbl_G1_Start_Name.Text = DataStructures.DFD(CurrDFD).GATE(0).Start.Tag
            Lbl_G1State_Name.Text = DataStructures.DFD(CurrDFD).GATE(0).State.Tag
            Lbl_G1Level_Name.Text = DataStructures.DFD(CurrDFD).GATE(0).Level.Tag
            Lbl_G1Stop_Name.Text = DataStructures.DFD(CurrDFD).GATE(0).Width.Tag
            Lbl_G2_Start_Name.Text = DataStructures.DFD(CurrDFD).GATE(1).Start.Tag
            Lbl_G2State_Name.Text = DataStructures.DFD(CurrDFD).GATE(1).State.Tag
            Lbl_G2Level_Name.Text = DataStructures.DFD(CurrDFD).GATE(1).Level.Tag
            Lbl_G2Stop_Name.Text = DataStructures.DFD(CurrDFD).GATE(1).Width.Tag
            Lbl_IFT_Start_Name.Text = DataStructures.DFD(CurrDFD).GATE(2).Start.Tag
            Lbl_IFTState_Name.Text = DataStructures.DFD(CurrDFD).GATE(2).State.Tag
            Lbl_IFTLevel_Name.Text = DataStructures.DFD(CurrDFD).GATE(2).Level.Tag
            Lbl_IFTStop_Name.Text = DataStructures.DFD(CurrDFD).GATE(2).Width.Tag
            ' DAC group. Its range tag goes to Lbl_DACRange, which has no _Name suffix.
            Lbl_DACMode_Name.Text = DataStructures.DFD(CurrDFD).DAC.mode.Tag
            Lbl_DACTrigger_Name.Text = DataStructures.DFD(CurrDFD).DAC.Trigger.Tag
            Lbl_CurveSelect_Name.Text = DataStructures.DFD(CurrDFD).DAC.CurveSelect.Tag
            Lbl_DAC_REFGain_Name.Text = DataStructures.DFD(CurrDFD).DAC.RefGain.Tag
            Lbl_DAC_Delay_Name.Text = DataStructures.DFD(CurrDFD).DAC.Delay.Tag
            Lbl_DACRange.Text = DataStructures.DFD(CurrDFD).DAC.Range.Tag
            ' Averaging group: mode, trigger, probe frequency, test velocity and material dB
            ' names.
            Lbl_AVGMode_Name.Text = DataStructures.DFD(CurrDFD).AVG.mode.Tag
            Lbl_AVGTrigger_Name.Text = DataStructures.DFD(CurrDFD).AVG.Trigger.Tag
            Lbl_AVGFrequency_Name.Text = DataStructures.DFD(CurrDFD).AVG.ProbeFreq.Tag
            Lbl_AVGTBVel_Name.Text = DataStructures.DFD(CurrDFD).AVG.testVelocity.Tag
            Lbl_AVGMattDB_Name.Text = DataStructures.DFD(CurrDFD).AVG.MatdB.Tag
            ' AWS group, followed by the two AGC labels.
            Lbl_AWS_Mode_Name.Text = DataStructures.DFD(CurrDFD).AWS.mode.Tag
            Lbl_AWS_IndLevel_Name.Text = DataStructures.DFD(CurrDFD).AWS.IndLevel.Tag
            Lbl_AWS_Ref_Name.Text = DataStructures.DFD(CurrDFD).AWS.Reference.Tag
            Lbl_AWS_IndRating_Name.Text = DataStructures.DFD(CurrDFD).AWS.IndRating.Tag
            LBL_AWS_AttFactor.Text = DataStructures.DFD(CurrDFD).AWS.AttFactor.Tag
            Lbl_AGC_Height_Name.Text = DataStructures.DFD(CurrDFD).AGC.height.Tag
            Lbl_AGC_Mode_Name.Text = DataStructures.DFD(CurrDFD).AGC.mode.Tag
            ' TCG group. The curve-select line below reuses the label already set from
            ' DAC.CurveSelect.
            Lbl_TCG_Mode_Name.Text = DataStructures.DFD(CurrDFD).TCG.mode.Tag
            Lbl_TCGRange_Name.Text = DataStructures.DFD(CurrDFD).TCG.Range.Tag
            Lbl_TCGDelay_Name.Text = DataStructures.DFD(CurrDFD).TCG.Delay.Tag
            Lbl_TCGRefGain_Name.Text = DataStructures.DFD(CurrDFD).TCG.TCGRefGain.Tag
            ' This later assignment replaces the DAC.CurveSelect text, so Lbl_CurveSelect_Name
            ' ends up showing the TCG tag.
            Lbl_CurveSelect_Name.Text = DataStructures.DFD(CurrDFD).TCG.CurveSelect.Tag
            ' Video and utility group names, then the BEA group.
            Lbl_Screen_Type_Name.Text = DataStructures.DFD(CurrDFD).VIDEO.ScreenType.Tag
            Lbl_Brightness_Name.Text = DataStructures.DFD(CurrDFD).VIDEO.Brightness.Tag
            Lbl_Graticle_Name.Text = DataStructures.DFD(CurrDFD).VIDEO.Graticule.Tag
            Lbl_Utils_Units_Name.Text = DataStructures.DFD(CurrDFD).UTILS.Units.Tag
            Lbl_Units_Alarm_Name.Text = DataStructures.DFD(CurrDFD).UTILS.Alarm.Tag
            Lbl_Utils_Click_Name.Text = DataStructures.DFD(CurrDFD).UTILS.Click.Tag
            Lbl_Utils_Smooth_Name.Text = DataStructures.DFD(CurrDFD).UTILS.Smooth.Tag
            Lbl_BEAMode_Name.Text = DataStructures.DFD(CurrDFD).BEA.mode.Tag
            Lbl_BEAAttenuation_Name.Text = DataStructures.DFD(CurrDFD).BEA.Attenuation.Tag
            Lbl_BEAStartPos_Name.Text = DataStructures.DFD(CurrDFD).BEA.StartPos.Tag
            ' API tags go to controls ending in _Label rather than _Name: state, K factor, depth
            ' indication and depth reference.
            Lbl_API_Mode_Label.Text = DataStructures.DFD(CurrDFD).API.State.Tag
            Lbl_API_KFactor_Label.Text = DataStructures.DFD(CurrDFD).API.KFactor.Tag
            Lbl_API_Di_Label.Text = DataStructures.DFD(CurrDFD).API.DepthIndication.Tag
            Lbl_API_Dr_Label.Text = DataStructures.DFD(CurrDFD).API.DepthReference.Tag
        Catch ex As Exception
            ' Any exception from the assignments above lands here. Labels set before the failure
            ' keep their new captions, and later ones keep their old ones. The user sees the
            ' resource prefix followed by code 4009 in an OK-only box, and then the method returns
            ' normally.
            MsgBox(My.Resources.RS_ErrorCode & "4009 - Error in Refresh_CalTab_Labels", MsgBoxStyle.OkOnly)
        End Try
    End Sub

End Class
