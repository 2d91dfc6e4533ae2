' Holds the module-wide stores for DFD file structures, panels, A-logs, B-scans, inspection plans
' and PC file pointers, plus private routines that move groups of instrument settings through
' write_com. Each Get_ routine sends read commands (mostly "R" prefixed, a few "A" prefixed) and
' builds a settings structure from the replies. Each Write_ routine sends the matching "W"
' commands with that structure's values. A reply containing "BEL" is treated in several places as
' a rejection that triggers an alternate command or a resend. The DAC routines size the curve
' arrays before filling them, and Write_DAC may rescale curve amplitudes between firmware
' generations before sending them.
Imports System.IO.File
Imports System.Math


Partial Public Module DataStructures


    Dim dfdID As Integer
    Const MaxRow As Integer = 100
    Const MaxColm As Integer = 100
    Const FullRect As Integer = 3
    Private tracer As clsWriteLog
    ''' <summary>
    ''' Keeps the last reply from the write commands in Write_TX, Write_GATE, Write_Meas,
    ''' Write_Print, Write_A_CAL and Write_DAC; Write_Meas reads it after WFB, and being
    ''' module-level it keeps its value between calls.
    ''' </summary>
    Public dull As String

    Public MaxPanels As Integer
    Public MaxALogs As Integer
    Public MaxBscans As Integer


    'holds the all the information on the dfd file structure and settings
    Public DFD() As DFDType
    Public DFDBScan() As T_BScanStore
    Public DFDBScan2() As T_BScanStore


    Public Panels() As DFDType
    Public Panels2() As DFDType
    Public Alogs() As DFDType
    Public Alogs2() As DFDType
    Public ReportData As DFDType

    'holds all the panel information in the file
    Public Panel_info As Storage_info
    Public Alog_info As Storage_info

    Public InspectionPlans() As T_Inspection_Plan
    Public Current_Inspection_Plan As T_Inspection_Plan

    'holds the data for the current connected PC file data pointers
    Public PCDataFile(AppGlobals.MaxNumberofDFDFiles) As T_PCDataFile


    ''' <summary>
    ''' Sends the six calibration values in the order range, delay, zero, velocity, reference gain,
    ''' gain, which differs from Get_CAL's read order; replies are stored but not inspected, and
    ''' with no Try any write_com exception reaches the caller.
    ''' </summary>
    Private Sub Write_CAL(ByVal CAL As CALType)
        Dim strAnswer As String

        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)


        strAnswer = write_com("WRG", CAL.Range.Value, False, False, 0L, False, vbCr)

        strAnswer = write_com("WTD", CAL.Delay.Value, False, False, 0L, False, vbCr)

        strAnswer = write_com("WPZ", CAL.Zero.Value, False, False, 0L, False, vbCr)

        strAnswer = write_com("WVL", CAL.Velocity.Value, False, False, 0L, False, vbCr)

        strAnswer = write_com("WGR", CAL.RefGain.Value, False, False, 0L, False, vbCr)

        strAnswer = write_com("WGN", CAL.Gain.Value, False, False, 0L, False, vbCr)

        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Sub


    ''' <summary>
    ''' Fills the function's return variable one field at a time; if a read throws, error 1019 is
    ''' shown and the structure is returned holding the fields read so far, with the rest left at
    ''' their defaults.
    ''' </summary>
    Private Function Get_CAL() As CALType
        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        Try

            Get_CAL.Zero.Value = write_com("RPZ", "", False, False, 0L, False, vbCr)
            Get_CAL.Velocity.Value = write_com("RVL", "", False, False, 0L, False, vbCr)
            Get_CAL.Range.Value = write_com("RRG", "", False, False, 0L, False, vbCr)
            Get_CAL.Delay.Value = write_com("RTD", "", False, False, 0L, False, vbCr)
            Get_CAL.RefGain.Value = write_com("RGR", "", False, False, 0L, False, vbCr)
            Get_CAL.Gain.Value = write_com("RGN", "", False, False, 0L, False, vbCr)

        Catch ex As Exception
            MsgBox(My.Resources.RS_ErrorCode + "1019 - Error Downloading CAL Data")
            Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Function


    Private Function Get_AMP() As AMPType
        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        Try
            Dim Val As String
            Dim FreqTable As String()
            Dim FreqTable1 As String()

            FreqTable = New String(5) {"1MHz", _
                                       "2.25MHz", _
                                       "5MHz", _
                                       "10MHz", _
                                       "15MHz", _
                                       "Wide"}

            ' Lookup list passed with the RFQ reply to Utils.IsTextNumeric to produce FreqString
            ' when RFS is rejected.
            FreqTable1 = New String(4) {"1MHz", _
                                        "2.25MHz", _
                                        "5MHz", _
                                        "Wide", _
                                        "Narrow"}

            Get_AMP.Contour.Value = write_com("RCT", "", False, False, 0L, False, vbCr)

            Get_AMP.Detector.Value = write_com("RDT", "", False, False, 0L, False, vbCr)


            ' Val keeps the literal "BEL" unless the RFS fallback below replaces it with the RFQ
            ' reply; a rejected RFR then copies whichever of the two Val holds into Frequency.
            Val = "BEL"
            Get_AMP.FreqString.Value = write_com("RFS", "", False, False, 0L, False, vbCr)
            ' A "BEL" anywhere in the RFS reply is taken as a rejection, so the numeric frequency
            ' is read with RFQ and mapped through FreqTable1 instead.
            If InStr(Get_AMP.FreqString.Value, "BEL") > 0 Then
                Val = write_com("RFQ", "", False, False, 0L, False, vbCr)
                Get_AMP.FreqString.Value = Utils.IsTextNumeric(FreqTable1, Val)

            End If

            Get_AMP.Frequency.Value = write_com("RFR", "", False, False, 0L, False, vbCr)
            If InStr(Get_AMP.Frequency.Value, "BEL") > 0 Then
                Get_AMP.Frequency.Value = Val
            End If


            Get_AMP.Reject.Value = write_com("RRJ", "", False, False, 0L, False, vbCr)


        Catch
            Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode + "1011 - Error Downloading AMP Data")
        End Try
        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Function


    Private Sub Write_AMP(ByVal AMP As AMPType)
        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        Try
            Dim strAnswer As String

            ' Frequency is tried with WFR first; if that reply contains "BEL", the same value is
            ' resent with WFQ, and detector, reject and contour follow only after this.
            strAnswer = write_com("WFR", AMP.Frequency.Value, False, False, 0L, False, vbCr)
            If InStr(strAnswer, "BEL") > 0 Then
                strAnswer = write_com("WFQ", AMP.Frequency.Value, False, False, 0L, False, vbCr)
            End If

            strAnswer = write_com("WDT", AMP.Detector.Value, False, False, 0L, False, vbCr)
            strAnswer = write_com("WRJ", AMP.Reject.Value, False, False, 0L, False, vbCr)
            strAnswer = write_com("WCT", AMP.Contour.Value, False, False, 0L, False, vbCr)

        Catch
            ' On any exception the remaining AMP writes are skipped and error 3007 is shown; the
            ' caller gets no failure signal.
            Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode + "3007 - Error Uploading AMP Data")
        End Try
        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Sub


    ''' <summary>
    ''' Sends the six pulser settings one after another; with no Try, an exception from write_com
    ''' stops the sequence part way and reaches the caller.
    ''' </summary>
    Private Sub Write_TX(ByVal TX As TXType)


        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        dull = write_com("WPD", TX.Damping.Value, False, False, 0L, False, vbCr)
        dull = write_com("WSD", TX.mode.Value, False, False, 0L, False, vbCr)
        dull = write_com("WPF", TX.PRFMax.Value, False, False, 0L, False, vbCr)
        dull = write_com("WTW", TX.Width.Value, False, False, 0L, False, vbCr)
        dull = write_com("WPV", TX.Volts.Value, False, False, 0L, False, vbCr)
        dull = write_com("WPE", TX.Edge.Value, False, False, 0L, False, vbCr)

        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' Same pattern as Get_CAL: fields read before a failure are kept, and error 3006 is shown.
    ''' </summary>
    Private Function Get_TX() As TXType
        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        Try

            Get_TX.Damping.Value = write_com("RPD", "", False, False, 0L, False, vbCr)
            Get_TX.mode.Value = write_com("RSD", "", False, False, 0L, False, vbCr)
            Get_TX.PRFMax.Value = write_com("RPF", "", False, False, 0L, False, vbCr)
            Get_TX.Width.Value = write_com("RTW", "", False, False, 0L, False, vbCr)
            Get_TX.Volts.Value = write_com("RPV", "", False, False, 0L, False, vbCr)

            Get_TX.Edge.Value = write_com("RPE", "", False, False, 0L, False, vbCr)

        Catch
            Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode + "3006 - Error Downloading TX Data")
        End Try
        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)


    End Function

    ''' <summary>
    ''' Gate numbers map to a one-letter suffix: 0 gives "A", 1 gives "B", and any other value,
    ''' negatives included, gives "I", so for GateNum 1 the level is read with "RLB".
    ''' </summary>
    Private Function Get_GATE(ByVal GateNum As Integer) As GATEType
        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        Try

            Dim gatecode As String

            If GateNum = 0 Then
                gatecode = "A"
            ElseIf GateNum = 1 Then
                gatecode = "B"
            Else : gatecode = "I"
            End If

            Get_GATE.Level.Value = write_com("RL" + gatecode, "", False, False, 0L, False, vbCr)
            Get_GATE.Start.Value = write_com("RS" + gatecode, "", False, False, 0L, False, vbCr)
            Get_GATE.State.Value = write_com("RG" + gatecode, "", False, False, 0L, False, vbCr)
            Get_GATE.Width.Value = write_com("RW" + gatecode, "", False, False, 0L, False, vbCr)

        Catch
            Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode + "3003 - Error Downloading Gate Data")

        End Try
        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Function


    ''' <summary>
    ''' Uses the same gate-letter mapping as Get_GATE and writes level, start, state and width, with
    ''' the level rescaled first for one detector setting.
    ''' </summary>
    Private Sub Write_GATE(ByVal GATE As GATEType, ByVal GateNum As Integer, ByVal DetectorLevel As Integer)
        Dim gatecode As String
        Dim levelTemp As Single


        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)

        If GateNum = 0 Then
            gatecode = "A"
        ElseIf GateNum = 1 Then
            gatecode = "B"
        Else : gatecode = "I"
        End If

        ' With detector level 3 the level is moved halfway toward 100: a level of 40 gives (40 +
        ' 100) / 2 = 70, 0 gives 50 and 100 stays 100. Val reads only the leading number of the
        ' string, so non-numeric text counts as 0. Str puts a leading space before non-negative
        ' numbers, so " 70" is sent.
        If DetectorLevel = 3 Then
            levelTemp = (Val(GATE.Level.Value) + 100) / 2
            dull = write_com("WL" + gatecode, Str(levelTemp), False, False, 0L, False, vbCr)
        Else

            ' Any other detector level sends the stored level string unchanged.
            dull = write_com("WL" + gatecode, GATE.Level.Value, False, False, 0L, False, vbCr)
        End If

        dull = write_com("WS" + gatecode, GATE.Start.Value, False, False, 0L, False, vbCr)
        dull = write_com("WG" + gatecode, GATE.State.Value, False, False, 0L, False, vbCr)
        dull = write_com("WW" + gatecode, GATE.Width.Value, False, False, 0L, False, vbCr)

        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Returns True unless one of the sixteen writes throws, in which case the rest are skipped, a
    ''' message is shown and False is returned.
    ''' </summary>
    Private Function Write_Meas(ByVal MEAS As MEASType) As Boolean
        Write_Meas = True
        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        Try
            dull = write_com("WAG", MEAS.Angle.Value, False, False, 0L, False, vbCr)
            dull = write_com("WBK", MEAS.Blanking.Value, False, False, 0L, False, vbCr)
            dull = write_com("WHD", MEAS.Hud.Value, False, False, 0L, False, vbCr)
            dull = write_com("WHS", MEAS.Hud2.Value, False, False, 0L, False, vbCr)
            dull = write_com("WMM", MEAS.mode.Value, False, False, 0L, False, vbCr)
            dull = write_com("WTH", MEAS.Thick.Value, False, False, 0L, False, vbCr)
            dull = write_com("WTM", MEAS.TMin.Value, False, False, 0L, False, vbCr)
            dull = write_com("WMT", MEAS.Trigger.Value, False, False, 0L, False, vbCr)
            dull = write_com("WXO", MEAS.Offset.Value, False, False, 0L, False, vbCr)
            dull = write_com("WGH", MEAS.Halfskip.Value, False, False, 0L, False, vbCr)
            dull = write_com("WCM", MEAS.CSurfaceMode.Value, False, False, 0L, False, vbCr)
            dull = write_com("WCR", MEAS.CSurfaceRadius.Value, False, False, 0L, False, vbCr)
            dull = write_com("WDH", MEAS.HeightMode.Value, False, False, 0L, False, vbCr)
            dull = write_com("WMH", MEAS.KHeightMode.Value, False, False, 0L, False, vbCr)
            dull = write_com("WFC", MEAS.F2FMode.Value, False, False, 0L, False, vbCr)
            dull = write_com("WFB", MEAS.F2FBlanking.Value, False, False, 0L, False, vbCr)
            ' Only the WFB reply is checked; a "BEL" causes a single resend of the same value, and
            ' the second reply is not examined.
            If InStr(dull, "BEL") > 0 Then
                dull = write_com("WFB", MEAS.F2FBlanking.Value, False, False, 0L, False, vbCr)
            End If
        Catch ex As Exception
            Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)
            MsgBox("Error - Write_Meas_T")
            Write_Meas = False
        End Try

        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Function

    ''' <summary>
    ''' Reads eighteen values, including Distance (ACD) and height (ASH), which Write_Meas never
    ''' sends back. F2FBlanking is read before F2FMode here, while Write_Meas writes them in the
    ''' opposite order.
    ''' </summary>
    Private Function Get_Meas() As MEASType
        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        Try
            Get_Meas.Angle.Value = write_com("RAG", "", False, False, 0L, False, vbCr)
            Get_Meas.Blanking.Value = write_com("RBK", "", False, False, 0L, False, vbCr)
            Get_Meas.Hud.Value = write_com("RHD", "", False, False, 0L, False, vbCr)
            Get_Meas.Hud2.Value = write_com("RHS", "", False, False, 0L, False, vbCr)
            Get_Meas.mode.Value = write_com("RMM", "", False, False, 0L, False, vbCr)
            Get_Meas.Thick.Value = write_com("RTH", "", False, False, 0L, False, vbCr)
            Get_Meas.TMin.Value = write_com("RTM", "", False, False, 0L, False, vbCr)
            Get_Meas.Trigger.Value = write_com("RMT", "", False, False, 0L, False, vbCr)
            Get_Meas.Offset.Value = write_com("RXO", "", False, False, 0L, False, vbCr)
            Get_Meas.Halfskip.Value = write_com("RGH", "", False, False, 0L, False, vbCr)
            Get_Meas.CSurfaceMode.Value = write_com("RCM", "", False, False, 0L, False, vbCr)
            Get_Meas.CSurfaceRadius.Value = write_com("RCR", "", False, False, 0L, False, vbCr)
            Get_Meas.Distance.Value = write_com("ACD", "", False, False, 0L, False, vbCr)
            Get_Meas.HeightMode.Value = write_com("RDH", "", False, False, 0L, False, vbCr)
            Get_Meas.KHeightMode.Value = write_com("RHM", "", False, False, 0L, False, vbCr)
            Get_Meas.height.Value = write_com("ASH", "", False, False, 0L, False, vbCr)

            Get_Meas.F2FBlanking.Value = write_com("RFB", "", False, False, 0L, False, vbCr)
            Get_Meas.F2FMode.Value = write_com("RFC", "", False, False, 0L, False, vbCr)


        Catch
            Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode + "1014 - Error downloading Measurement Data")

        End Try
        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Function


    ''' <summary>
    ''' Reads the single print-format value; on failure error 3004 is shown and Formt stays at its
    ''' default.
    ''' </summary>
    Private Function Get_Print() As PRINTType
        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        Try
            Get_Print.Formt.Value = write_com("RPM", "", False, False, 0L, False, vbCr)
        Catch
            Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode + "3004 - Error Downloading Print Data")

        End Try
        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Function


    Private Sub Write_Print(ByVal PRNT As PRINTType)

        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        dull = write_com("WPM", PRNT.Formt.Value, False, False, 0L, False, vbCr)

        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' Reads the two calibration distances with RZO and RZT; Write_A_CAL sends them back with WZO
    ''' and WZT.
    ''' </summary>
    Private Function Get_A_CAL() As A_CALType
        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        Try
            Get_A_CAL.DIST1.Value = write_com("RZO", "", False, False, 0L, False, vbCr)
            Get_A_CAL.DIST2.Value = write_com("RZT", "", False, False, 0L, False, vbCr)

        Catch
            Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode + "3005 - Error Downloading CAL Data")

        End Try
        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Function

    Private Sub Write_A_CAL(ByVal A_CAL As A_CALType)

        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        dull = write_com("WZO", A_CAL.DIST1.Value, False, False, 0L, False, vbCr)
        dull = write_com("WZT", A_CAL.DIST2.Value, False, False, 0L, False, vbCr)

        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' ReDim without Preserve discards earlier contents: the curve gets 12 slots (indices 0 to 11),
    ''' and the min/max image gets 256 samples each. The point count and both validity flags are
    ''' reset so a fresh DAC reads as empty.
    ''' </summary>
    Public Sub InitialiseDAC(ByRef DAC As DACType)
        ReDim DAC.CurvesPoints.CurveX(11)
        ReDim DAC.CurvesPoints.CurveY(11)
        ReDim DAC.DacCurveImage.minVals(255)
        ReDim DAC.DacCurveImage.maxVals(255)
        DAC.DacCurveImage.IsValid = False
        DAC.CurvesPoints.NumPoints.Value = 0
        DAC.CurvesPoints.IsValid = False

    End Sub

    ''' <summary>
    ''' Same sizing as InitialiseDAC, but the TCG image holds one 256-entry value array instead of
    ''' min/max pairs.
    ''' </summary>
    Public Sub InitialiseTCG(ByRef TCG As TCGType)


        ReDim TCG.CurvesPoints.CurveX(11)
        ReDim TCG.CurvesPoints.CurveY(11)
        ReDim TCG.TCGCurveImage.Values(255)

        TCG.TCGCurveImage.IsValid = False
        TCG.CurvesPoints.NumPoints.Value = 0
        TCG.CurvesPoints.IsValid = False

    End Sub
    ''' <summary>
    ''' Sizes the 256-sample min/max arrays and marks the AVG image as not yet filled.
    ''' </summary>
    Public Sub InitialiseAVG(ByRef AVG As AVGType)

        ReDim AVG.AvgCurveImage.minVals(255)
        ReDim AVG.AvgCurveImage.maxVals(255)

        AVG.AvgCurveImage.IsValid = False
    End Sub

    Private Function Get_DAC() As DACType

        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)

        ' Runs on the return value before anything else so that GetCurvePoints and GetMinMaxWave
        ' find arrays already sized.
        InitialiseDAC(Get_DAC)
        Try

            Get_DAC.CurveSelect.Value = write_com("RCV", "", False, False, 0L, False, vbCr)
            Get_DAC.mode.Value = write_com("RDM", "", False, False, 0L, False, vbCr)

            Get_DAC.Trigger.Value = write_com("RTR", "", False, False, 0L, False, vbCr)
            ' GetCurvePoints both fills the points and decides whether the rest of the DAC data is
            ' read at all.
            Get_DAC.ValidDAC = GetCurvePoints(Get_DAC.CurvesPoints, "DAC")
            If Get_DAC.ValidDAC Then
                Get_DAC.Range.Value = write_com("RDR", "", False, False, 0L, False, vbCr)
                Get_DAC.Delay.Value = write_com("RDD", "", False, False, 0L, False, vbCr)
                Get_DAC.RefGain.Value = write_com("RDB", "", False, False, 0L, False, vbCr)
                Get_DAC.SplitDac.Value = write_com("RDS", "", False, False, 0L, False, vbCr)
                ' Reads the same RGR and RGN values Get_CAL reads, storing the system gains
                ' together with the curve so Write_DAC can send them again.
                Get_DAC.SysRefGain.Value = write_com("RGR", "", False, False, 0L, False, vbCr)
                Get_DAC.SysUserGain.Value = write_com("RGN", "", False, False, 0L, False, vbCr)

                ' Fills the min/max image from the instrument using the "ADC" selector; the image
                ' is marked valid only when this call returns without throwing.
                GetMinMaxWave(Get_DAC.DacCurveImage, "ADC")
                Get_DAC.DacCurveImage.IsValid = True


            Else

                ' Without a valid curve, range and delay are set to "-999", and the reference,
                ' split and system gain fields are left empty.
                Get_DAC.Range.Value = "-999"
                Get_DAC.Delay.Value = "-999"

                Get_DAC.DacCurveImage.IsValid = False
            End If

        Catch
            Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

            MsgBox(My.Resources.RS_ErrorCode + "3001 - Error Downloading DAC Data")
        End Try
        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)


    End Function

    ''' <summary>
    ''' Sends nothing when ValidDAC is False. Otherwise it sends WEN 0 first, rescales points if
    ''' needed, then writes the curve points before range, delay and the remaining settings.
    ''' </summary>
    Private Sub Write_DAC(ByVal DAC As DACType, ByRef SoftwareVersion As String)


        Dim Val As String
        Dim TempSoftwareVersion(10) As String
        Dim TempSoftwareVersion2() As String

        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)
        ReDim TempSoftwareVersion2(10)

        If DAC.ValidDAC Then

            dull = write_com("WEN", 0, False, False, 0L, False, vbCr)

            ' The AMF reply holds the instrument's firmware version text, which is compared with
            ' the version the DAC was saved under.
            Val = write_com("AMF", "", False, False, 0L, False, vbCr)

            ' Rescaling happens only for model type 1 and only when GetSoftwareVersion of the
            ' instrument reply differs from CheckRP for the DAC and the given version string.
            If Ref_Info_DFD.Modeltype = 1 Then
                If GetSoftwareVersion(Val) <> CheckRP(DAC, SoftwareVersion) Then
                    ConvertDACPoints(DAC, SoftwareVersion)

                End If
            End If

            TempSoftwareVersion2 = Split(Val, " ", 4)
            TempSoftwareVersion = Split(SoftwareVersion, " ", 4)


            If DAC.ValidDAC Then

                WriteCurvePoints(DAC.CurvesPoints, "DAC")

            End If

            dull = write_com("WDR", DAC.Range.Value, False, False, 0L, False, vbCr)

            dull = write_com("WDD", DAC.Delay.Value, False, False, 0L, False, vbCr)


            ' WGN is sent twice in this routine: first with SysRefGain here, then with SysUserGain
            ' at the end, and the last send sets the gain the instrument keeps.
            dull = write_com("WGN", DAC.SysRefGain.Value, False, False, 0L, False, vbCr)

            dull = write_com("WCV", DAC.CurveSelect.Value, False, False, 0L, False, vbCr)

            dull = write_com("WTR", DAC.Trigger.Value, False, False, 0L, False, vbCr)


            dull = write_com("WDB", DAC.RefGain.Value, False, False, 0L, False, vbCr)
            dull = write_com("WDS", DAC.SplitDac.Value, False, False, 0L, False, vbCr)
            dull = write_com("WDM", DAC.mode.Value, False, False, 0L, False, vbCr)

            dull = write_com("WGR", DAC.SysRefGain.Value, False, False, 0L, False, vbCr)

            dull = write_com("WGN", DAC.SysUserGain.Value, False, False, 0L, False, vbCr)


        End If


        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)


    End Sub

    ''' <summary>
    ''' Reads the instrument's major firmware version and, when it and SoftwareVerFile fall on
    ''' opposite sides of 3, rewrites each curve Y value between an amplitude measured against 80
    ''' and a gain in dB relative to SysRefGain. When both versions are on the same side, or
    ''' ValidDAC is False, nothing changes.
    ''' </summary>
    Function ConvertDACPoints(ByVal DAC As DACType, ByVal SoftwareVerFile As Integer)
        Utils.PrintTraceWithFunctionName("Start", Reflection.MethodInfo.GetCurrentMethod.Name)

        If DAC.ValidDAC Then

            Dim OldAmp As Double


            Dim TempSoftwareVersion As String
            Dim TempSoftwareVersion2() As String
            Dim SoftwareVer As Double
            Dim TempVar As Double
            Dim TempIntVar2 As Double
            Dim CorrectIntVar As Integer
            Dim CurveIntVar As Integer
            Dim LoopVar As Integer

            TempSoftwareVersion = write_com("AMF", "", False, False, 0L, False, vbCr)
            TempSoftwareVersion2 = Split(TempSoftwareVersion, " ", 4)

            ' Takes the first space-separated token of the AMF reply as the major version number.
            SoftwareVer = Utils.StringToInt(TempSoftwareVersion2(0))

            If SoftwareVer >= 3 Then

                If SoftwareVerFile < 3 Then

                    ' Points are indexed from 1 to NumPoints and slot 0 is not touched;
                    ' InitialiseDAC sizes the arrays to end at index 11, so NumPoints above 11
                    ' would go past the end.
                    For LoopVar = 1 To CInt(DAC.CurvesPoints.NumPoints.Value)

                        ' Converts an amplitude into a gain: with SysRefGain 20 and Y 8, 80 / 8 =
                        ' 10, 20 * Log10(10) = 20 dB, and OldAmp = 20 + 20 = 40.
                        TempVar = 80 / CDbl(DAC.CurvesPoints.CurveY(LoopVar))
                        TempIntVar2 = 20 * Log10(TempVar)
                        OldAmp = CDbl(DAC.SysRefGain.Value) + TempIntVar2

                        ' Converts back to check the result: 80 * 10 ^ ((20 - 40) / 20) = 80 * 0.1
                        ' = 8. This matches the integer form of the stored Y, so that point
                        ' becomes 40. A point whose round trip does not match is left as it was.
                        CorrectIntVar = CInt(80 * 10 ^ ((CDbl(DAC.SysRefGain.Value) - OldAmp) / 20))
                        CurveIntVar = CInt(Utils.StringToInt(DAC.CurvesPoints.CurveY(LoopVar)))

                        If CorrectIntVar = CurveIntVar Then
                            DAC.ValidDAC = True
                            DAC.CurvesPoints.CurveY(LoopVar) = OldAmp

                        End If
                    Next


                End If

            ElseIf SoftwareVer < 3 Then
                If SoftwareVerFile >= 3 Then

                    For LoopVar = 1 To CInt(DAC.CurvesPoints.NumPoints.Value)
                        ' The reverse conversion, from gain to amplitude: with SysRefGain 20 and a
                        ' stored 40, 80 * 10 ^ ((20 - 40) / 20) = 8, which undoes the example
                        ' above.
                        OldAmp = 80 * 10 ^ ((CDbl(DAC.SysRefGain.Value) - Utils.StringToInt(DAC.CurvesPoints.CurveY(LoopVar))) / 20)
                        DAC.CurvesPoints.CurveY(LoopVar) = OldAmp
                    Next
                End If
            End If
        End If

        Utils.PrintTraceWithFunctionName("End", Reflection.MethodInfo.GetCurrentMethod.Name)

    End Function


End Module
