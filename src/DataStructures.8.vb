' Copies instrument settings between the per-slot DFD (and DFDBScan) records and the connected
' unit, one setting per call to write_com with a three-letter command code. Get_ routines store
' each reply as a field's Value, and Write_ routines send a field's Value, discarding the reply
' into dull. Most Get_ routines use On Error GoTo hell, so a failed read skips the remaining
' reads, leaves earlier fields updated and raises nothing to the caller. DAC and TCG handling
' depends on order: curve points are fetched before the validity flag is tested, and written
' before the mode commands. Write_UTIL zeroes the DAC and TCG mode codes, so it has to run before
' Write_DAC and Write_TCG or it overrides them.
Option Strict Off
Option Explicit On

Imports SpreadsheetGear
Imports SpreadsheetGear.Advanced.Cells

Partial Public Module DataStructures


#Region "UT Commands"


#Region "UT Level command Set Functions"

    ''' <summary>
    ''' Sends twelve measurement settings in a fixed order; each reply lands in dull and is never
    ''' checked, so a rejected value goes unnoticed.
    ''' </summary>
    Private Sub Write_Meas(ByVal CurrDFD As Integer)

        Utils.PrintTraceWithFunctionName("Start", "Write_Meas")

        dull = write_com("WAG", DFD(CurrDFD).MEAS.Angle.Value)
        dull = write_com("WBK", DFD(CurrDFD).MEAS.Blanking.Value)
        dull = write_com("WHD", DFD(CurrDFD).MEAS.Hud.Value)
        dull = write_com("WHS", DFD(CurrDFD).MEAS.Hud2.Value)
        dull = write_com("WMM", DFD(CurrDFD).MEAS.mode.Value)
        dull = write_com("WTH", DFD(CurrDFD).MEAS.Thick.Value)
        dull = write_com("WTM", DFD(CurrDFD).MEAS.TMin.Value)
        dull = write_com("WMT", DFD(CurrDFD).MEAS.Trigger.Value)
        dull = write_com("WXO", DFD(CurrDFD).MEAS.Offset.Value)
        dull = write_com("WGH", DFD(CurrDFD).MEAS.Halfskip.Value)
        dull = write_com("WCM", DFD(CurrDFD).MEAS.CSurfaceMode.Value)
        dull = write_com("WCR", DFD(CurrDFD).MEAS.CSurfaceRadius.Value)

        Utils.PrintTraceWithFunctionName("End", "Write_Meas")
    End Sub

    Private Sub Get_Print(ByVal CurrDFD As Integer)
        ' Any error jumps to hell at the end of the method, skipping the closing trace; the caller
        ' sees no error and the field keeps its old value.
        On Error GoTo hell

        Utils.PrintTraceWithFunctionName("Start", "Get_Print")

        DFD(CurrDFD).PRNT.Formt.Value = write_com("RPM")

        Utils.PrintTraceWithFunctionName("End", "Get_Print")

hell:
    End Sub

    Private Sub Write_Print(ByVal CurrDFD As Integer)

        Utils.PrintTraceWithFunctionName("Start", "Write_Print")

        dull = write_com("WPM", DFD(CurrDFD).PRNT.Formt.Value)

        Utils.PrintTraceWithFunctionName("End", "Write_Print")
    End Sub

    Private Sub Get_A_CAL(ByVal CurrDFD As Integer)
        On Error GoTo hell

        Utils.PrintTraceWithFunctionName("Start", "Get_A_CAL")

        ' If the first read throws, the handler skips the second read, so DIST2 keeps whatever
        ' value it held before.
        DFD(CurrDFD).A_CAL.DIST1.Value = write_com("RZO")
        DFD(CurrDFD).A_CAL.DIST2.Value = write_com("RZT")


        Utils.PrintTraceWithFunctionName("End", "Get_A_CAL")
hell:
    End Sub

    Private Sub Write_A_CAL(ByVal CurrDFD As Integer)
        Utils.PrintTraceWithFunctionName("Start", "Write_A_CAL")

        dull = write_com("WZO", DFD(CurrDFD).A_CAL.DIST1.Value)
        dull = write_com("WZT", DFD(CurrDFD).A_CAL.DIST2.Value)


        Utils.PrintTraceWithFunctionName("End", "Write_A_CAL")
    End Sub

    Private Sub Get_DAC(ByVal CurrDFD As Integer)
        On Error GoTo hell

        Utils.PrintTraceWithFunctionName("Start", "Get_DAC")

        ' Curve selection, mode and trigger are read whether or not a valid curve exists; only the
        ' reads under the ValidDAC test depend on it.
        DFD(CurrDFD).DAC.CurveSelect.Value = write_com("RCV")
        DFD(CurrDFD).DAC.mode.Value = write_com("RDM")
        DFD(CurrDFD).DAC.Trigger.Value = write_com("RTR")
        ' GetCurvePoints must run before the ValidDAC test below, because the branch is chosen on
        ' the flag as it stands after this call.
        GetCurvePoints(CurrDFD, "DAC")
        If DFD(CurrDFD).DAC.ValidDAC Then
            DFD(CurrDFD).DAC.Range.Value = write_com("RDR")
            DFD(CurrDFD).DAC.Delay.Value = write_com("RDD")
            DFD(CurrDFD).DAC.DacCurveImage.IsValid = True
            DFD(CurrDFD).DAC.RefGain.Value = write_com("RDB")
            DFD(CurrDFD).DAC.SplitDac.Value = write_com("RDS")
            GetWave(CurrDFD, "ADC")
        Else
            ' "-999" marks range and delay as unavailable when there is no valid curve, and the
            ' curve image is flagged invalid so it is not treated as current.
            DFD(CurrDFD).DAC.Range.Value = "-999"
            DFD(CurrDFD).DAC.Delay.Value = "-999"
            DFD(CurrDFD).DAC.DacCurveImage.IsValid = False
        End If

        Utils.PrintTraceWithFunctionName("End", "Get_DAC")
hell:
    End Sub

    Private Sub Write_DAC(ByVal CurrDFD As Integer)

        Utils.PrintTraceWithFunctionName("Start", "Write_DAC")

        Dim dummy As String
        Dim Ver(), str() As String

        ReDim str(10)
        ReDim Ver(10)

        If DFD(CurrDFD).DAC.ValidDAC Then


            ' WEN 0 is sent before any DAC data, the same opening step Write_TCG uses before its
            ' curve.
            dull = write_com("WEN", CStr(0))
            ' The AMF reply is kept in dummy and split further down.
            dummy = write_com("AMF")
            Dim CurrentSoftwareVersion As String = SoftwareVersion
            ' CheckRP returns Object, so with Option Strict Off the comparison below is
            ' late-bound; a mismatch converts the DAC points in place before WriteCurvePoints
            ' sends them.
            Dim CurrentUnitSoftwareVersion As Object = CheckRP(DFD(CurrDFD).DAC, DFD(CurrDFD).SoftwareVer)
            If CurrentSoftwareVersion <> CurrentUnitSoftwareVersion Then
                ConvertDACPoints(CurrDFD)
            End If
            ' Split with a limit of 4 stops after three spaces, so "a b c d e" gives "a", "b",
            ' "c", "d e".
            Ver = Split(dummy, Chr(32), 4, vbBinaryCompare)
            str = Split(SoftwareVersion, Chr(32), 4, vbBinaryCompare)

            ' The Boolean result is ignored, so the settings below are sent even after three
            ' unacknowledged curve writes.
            WriteCurvePoints(CurrDFD, "DAC")

            ' WGN is sent CAL.RefGain here, while Write_AVG sends WGN the plain CAL.Gain.
            dull = write_com("WGN", DFD(CurrDFD).CAL.RefGain.Value)

            dull = write_com("WCV", DFD(CurrDFD).DAC.CurveSelect.Value)
            dull = write_com("WTR", DFD(CurrDFD).DAC.Trigger.Value)
            dull = write_com("WDB", DFD(CurrDFD).DAC.RefGain.Value)
            dull = write_com("WDS", DFD(CurrDFD).DAC.SplitDac.Value)
            dull = write_com("WTR", DFD(CurrDFD).DAC.Trigger.Value)

            ' An empty reference gain is replaced by "0" in the record itself before being sent,
            ' so later reads of the record see "0".
            If DFD(CurrDFD).TCG.TCGRefGain.Value = "" Then DFD(CurrDFD).TCG.TCGRefGain.Value = "0"
            dull = write_com("WYG", DFD(CurrDFD).TCG.TCGRefGain.Value)
            dull = write_com("WYH", DFD(CurrDFD).TCG.TCGUserGain.Value)
            dull = write_com("WDM", DFD(CurrDFD).DAC.mode.Value)

        End If

        Utils.PrintTraceWithFunctionName("End", "Write_DAC")
    End Sub

    ''' <summary>
    ''' Builds a ",x,y" list from points 1 to NumPoints and repeats the send until the reply is
    ''' "ACK". The check fires on the fourth pass, so there are at most three sends; after three
    ''' failures the result is False. For example, NumPoints 2 with X(1)=10, Y(1)=20, X(2)=30 and
    ''' Y(2)=15 sends ",10,20,30,15". The early Exit Function paths return the default False.
    ''' </summary>
    Public Function WriteCurvePoints(ByVal CurrDFD As Integer, ByVal CurveType As String) As Boolean
        Utils.PrintTraceWithFunctionName("Start", "WriteCurvePoints")

        Dim tries As Integer = 0
        Dim str1 As String = ""
        Dim i As Integer = 0
        Dim str2 As String = ""
        Dim xx As String


        tries = 0
        Do
            tries = tries + 1
            If tries = 4 Then Return False

            Select Case CurveType
                Case "DAC"
                    ' A first X value of 0 at index 0 marks the DAC curve as empty: ValidDAC is
                    ' cleared and nothing is sent. Index 0 is checked here but never sent.
                    If DFD(CurrDFD).DAC.CurvesPoints.CurveX(0) = 0 Then
                        DFD(CurrDFD).DAC.ValidDAC = False
                        Exit Function
                    End If
                    str1 = "WRP"
                    str2 = ""
                    ' Val turns a non-numeric count into 0, so the loop does not run and an empty
                    ' point list is sent.
                    For i = 1 To Val(DFD(CurrDFD).DAC.CurvesPoints.NumPoints.Value)
                        str2 = str2 & "," & CStr(DFD(CurrDFD).DAC.CurvesPoints.CurveX(i))
                        str2 = str2 & "," & CStr(DFD(CurrDFD).DAC.CurvesPoints.CurveY(i))
                    Next

                    ' ValidDAC is set before the unit acknowledges, so it stays True even when all
                    ' three attempts fail.
                    DFD(CurrDFD).DAC.ValidDAC = True

                Case "TCG"

                    If DFD(CurrDFD).TCG.CurvesPoints.NumPoints.Value = 0 Then Exit Function
                    str1 = "WYP"
                    str2 = ""

                    ' Only a count of exactly 10 is cut to 9, and the cut is stored back into the
                    ' record; a count of 12 would be sent unchanged.
                    If DFD(CurrDFD).TCG.CurvesPoints.NumPoints.Value = 10 Then DFD(CurrDFD).TCG.CurvesPoints.NumPoints.Value = 9

                    For i = 1 To DFD(CurrDFD).TCG.CurvesPoints.NumPoints.Value
                        str2 = str2 & "," & CStr(DFD(CurrDFD).TCG.CurvesPoints.CurveX(i))
                        str2 = str2 & "," & CStr(DFD(CurrDFD).TCG.CurvesPoints.CurveY(i))
                    Next
            End Select

            xx = write_com(str1, str2)
            If xx = "ACK" Then
                Utils.PrintTraceWithFunctionName("End", "WriteCurvePoints")
                Return True
            End If
        Loop
    End Function

    ''' <summary>
    ''' Works on a standalone T_CurvePoints instead of a DFD slot, and neither reads nor sets any
    ''' validity flag. It makes up to three sends, waiting for "ACK" as the index overload does, and
    ''' gives up silently.
    ''' </summary>
    Public Sub WriteCurvePoints(ByVal CurvePoints As T_CurvePoints, ByVal CurveType As String)
        Utils.PrintTraceWithFunctionName("Start", "WriteCurvePoints")

        Dim tries As Integer = 0
        Dim str1 As String = ""
        Dim str2 As String = ""
        Dim NumWrite, Cnt1 As Integer
        Dim xx As String
        tries = 0
        NumWrite = 0
        Cnt1 = 0
        Do
            tries = tries + 1
            If tries = 4 Then Exit Sub

            ' An upper bound of 0 means only index 0 exists, so there is nothing to send. Arrays
            ' of different lengths also abort before anything is written.
            If CurvePoints.CurveX.GetUpperBound(0) = 0 Or CurvePoints.CurveY.GetUpperBound(0) = 0 Or (Not CurvePoints.CurveX.GetUpperBound(0) = CurvePoints.CurveY.GetUpperBound(0)) Then
                Exit Sub
            End If

            Select Case CurveType
                Case "DAC"
                    str1 = "WRP"
                    str2 = ""
                Case "TCG"
                    str1 = "WYP"
                    str2 = ""
            End Select

            ' CInt throws on a non-numeric count. The count is capped in the local NumWrite only,
            ' so the caller's NumPoints is unchanged: 12 points send indices 1 to 9. CurveX and
            ' CurveY must reach index NumWrite.
            NumWrite = CInt(CurvePoints.NumPoints.Value)

            If NumWrite >= 10 Then
                NumWrite = 9
            End If

            For Cnt1 = 1 To NumWrite
                ' The points are concatenated without CStr, which relies on implicit conversion
                ' under Option Strict Off.
                str2 = str2 & "," & CurvePoints.CurveX(Cnt1)
                str2 = str2 & "," & CurvePoints.CurveY(Cnt1)
            Next

            xx = write_com(str1, str2)
            If xx = "ACK" Then
                Utils.PrintTraceWithFunctionName("End", "WriteCurvePoints")
                Exit Sub
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Follows the Get_DAC pattern for the TCG curve, without trace output. When the curve is
    ''' invalid, the reference gain is set to "-" instead of a number.
    ''' </summary>
    Private Sub Get_TCG(ByVal CurrDFD As Integer)
        On Error GoTo hell

        DFD(CurrDFD).TCG.CurveSelect.Value = write_com("RYS")
        DFD(CurrDFD).TCG.mode.Value = write_com("RYM")
        GetCurvePoints(CurrDFD, "TCG")
        If DFD(CurrDFD).TCG.ValidTCG Then
            DFD(CurrDFD).TCG.Range.Value = write_com("RYR")
            DFD(CurrDFD).TCG.Delay.Value = write_com("RYD")
            DFD(CurrDFD).TCG.TCGRefGain.Value = write_com("RYG")
            DFD(CurrDFD).TCG.TCGCurveImage.IsValid = True
            GetWave(CurrDFD, "RYC")
        Else
            DFD(CurrDFD).TCG.Range.Value = "-999"
            DFD(CurrDFD).TCG.Delay.Value = "-999"
            DFD(CurrDFD).TCG.TCGRefGain.Value = "-"
            DFD(CurrDFD).TCG.TCGCurveImage.IsValid = False
        End If
hell:
    End Sub

    Private Sub Write_TCG(ByVal CurrDFD As Integer)
        ' Nothing is sent unless ValidTCG is set. The order is WEN 0, then the curve points, then
        ' mode and curve selection.
        If DFD(CurrDFD).TCG.ValidTCG Then
            dull = write_com("WEN", CStr(0))
            WriteCurvePoints(CurrDFD, "TCG")
            dull = write_com("WYM", DFD(CurrDFD).TCG.mode.Value)
            dull = write_com("WYS", DFD(CurrDFD).TCG.CurveSelect.Value)
        End If
    End Sub

    Private Sub Get_AWS(ByVal CurrDFD As Integer)
        ' The empty Catch has the same effect as On Error GoTo hell: the first failure ends the
        ' reads silently, and fields already read keep their new values.
        Try
            DFD(CurrDFD).AWS.AttFactor.Value = write_com("RAY")
            DFD(CurrDFD).AWS.IndLevel.Value = write_com("RAX")
            DFD(CurrDFD).AWS.IndRating.Value = write_com("RAZ")
            DFD(CurrDFD).AWS.mode.Value = write_com("RAV")
            DFD(CurrDFD).AWS.Reference.Value = write_com("RAW")
        Catch

        End Try
    End Sub

    Private Sub Write_AWS(ByVal CurrDFD As Integer)
        ' Only mode and reference are written back; attenuation and both indication fields are
        ' read but never sent by this pair.
        dull = write_com("WAV", DFD(CurrDFD).AWS.mode.Value)
        dull = write_com("WAW", DFD(CurrDFD).AWS.Reference.Value)
    End Sub

    Private Sub Get_AVG(ByVal CurrDFD As Integer)
        On Error GoTo hell

        DFD(CurrDFD).AVG.mode.Value = write_com("REN")
        ' Only mode 5 fetches the detailed AVG fields and the wave. Any other mode just marks the
        ' curve image invalid, leaving the other AVG fields as they were.
        If Val(DFD(CurrDFD).AVG.mode) = 5 Then
            DFD(CurrDFD).AVG.HoleRef.Value = write_com("REL")
            DFD(CurrDFD).AVG.MatdB.Value = write_com("REB")
            DFD(CurrDFD).AVG.ERS.Value = write_com("REK")
            DFD(CurrDFD).AVG.RefdB.Value = write_com("REC")
            DFD(CurrDFD).AVG.TLoss.Value = write_com("RED")
            DFD(CurrDFD).AVG.RefDis.Value = write_com("REP")
            DFD(CurrDFD).AVG.AVGSens.Value = write_com("REQ")
            DFD(CurrDFD).AVG.AVGRef.Value = write_com("RER")
            DFD(CurrDFD).AVG.AVGSplitMode.Value = write_com("RES")

            DFD(CurrDFD).AVG.ProbeFreq.Value = write_com("REF")
            DFD(CurrDFD).AVG.testVelocity.Value = write_com("REJ")

            DFD(CurrDFD).AVG.AvgCurveImage.IsValid = True

            ' IsValid is already True when this read runs, so a failure here still leaves the
            ' image marked valid with the old trigger value.
            DFD(CurrDFD).AVG.Trigger.Value = write_com("REO")

            GetWave(CurrDFD, "AAC")
        Else
            DFD(CurrDFD).AVG.AvgCurveImage.IsValid = False
        End If
hell:
    End Sub

    Private Sub Write_AVG(ByVal CurrDFD As Integer)
        ' Besides the AVG parameters, this also sends the TCG gains and both CAL gains. WEN
        ' carries the AVG mode and is sent after all AVG parameters, where the DAC and TCG writers
        ' send WEN 0 before their data.
        dull = write_com("WEK", DFD(CurrDFD).AVG.ERS.Value)
        dull = write_com("WEL", DFD(CurrDFD).AVG.HoleRef.Value)
        dull = write_com("WEB", DFD(CurrDFD).AVG.MatdB.Value)
        dull = write_com("WEC", DFD(CurrDFD).AVG.RefdB.Value)
        dull = write_com("WED", DFD(CurrDFD).AVG.TLoss.Value)
        dull = write_com("WEP", DFD(CurrDFD).AVG.RefDis.Value)
        dull = write_com("WYG", DFD(CurrDFD).TCG.TCGRefGain.Value)
        dull = write_com("WYH", DFD(CurrDFD).TCG.TCGUserGain.Value)
        dull = write_com("WEF", DFD(CurrDFD).AVG.ProbeFreq.Value)
        dull = write_com("WEJ", DFD(CurrDFD).AVG.testVelocity.Value)
        dull = write_com("WEQ", DFD(CurrDFD).AVG.AVGSens.Value)
        dull = write_com("WER", DFD(CurrDFD).AVG.AVGRef.Value)
        dull = write_com("WES", DFD(CurrDFD).AVG.AVGSplitMode.Value)
        dull = write_com("WEN", DFD(CurrDFD).AVG.mode.Value)
        dull = write_com("WGR", DFD(CurrDFD).CAL.RefGain.Value)
        dull = write_com("WGN", DFD(CurrDFD).CAL.Gain.Value)
    End Sub

    Private Sub Get_API(ByVal CurrDFD As Integer)
        ' There is no error handler here, so a failing read propagates to the caller instead of
        ' being skipped.
        DFD(CurrDFD).API.State.Value = write_com("RPA")
        DFD(CurrDFD).API.DepthIndication.Value = write_com("RPE")
        DFD(CurrDFD).API.KFactor.Value = write_com("RPC")
        DFD(CurrDFD).API.DepthReference.Value = write_com("RPB")
    End Sub

    Private Sub Write_API(ByVal CurrDFD As Integer)
        dull = write_com("WPA", DFD(CurrDFD).API.State.Value)
        dull = write_com("WPE", DFD(CurrDFD).API.DepthIndication.Value)
        dull = write_com("WPC", DFD(CurrDFD).API.KFactor.Value)
        dull = write_com("WPB", DFD(CurrDFD).API.DepthReference.Value)
    End Sub

    Private Sub Get_AGC(ByVal CurrDFD As Integer)
        On Error GoTo hell

        DFD(CurrDFD).AGC.mode.Value = write_com("RSF")
        DFD(CurrDFD).AGC.height.Value = write_com("RSE")
hell:
    End Sub

    Private Sub Write_AGC(ByVal CurrDFD As Integer)
        dull = write_com("WSF", DFD(CurrDFD).AGC.mode.Value)
        dull = write_com("WSE", DFD(CurrDFD).AGC.height.Value)
    End Sub

    Private Sub Get_UTIL(ByVal CurrDFD As Integer)
        On Error GoTo hell

        DFD(CurrDFD).UTILS.Alarm.Value = write_com("RAA")
        DFD(CurrDFD).UTILS.Click.Value = write_com("RCL")
        DFD(CurrDFD).UTILS.Smooth.Value = write_com("RVS")
        DFD(CurrDFD).UTILS.Units.Value = write_com("RUN")
hell:
    End Sub

    Private Sub Write_UTIL(ByVal CurrDFD As Integer)
        dull = write_com("WAA", DFD(CurrDFD).UTILS.Alarm.Value)
        dull = write_com("WCL", DFD(CurrDFD).UTILS.Click.Value)
        dull = write_com("WVS", DFD(CurrDFD).UTILS.Smooth.Value)
        dull = write_com("WUN", DFD(CurrDFD).UTILS.Units.Value)
        ' WDM and WYM are the DAC and TCG mode commands used by Write_DAC and Write_TCG, so
        ' calling this afterwards resets those modes to 0 along with WEV.
        dull = write_com("WDM", CStr(0))
        dull = write_com("WEV", CStr(0))
        dull = write_com("WYM", CStr(0))
    End Sub

    Private Sub Get_VIDEO(ByVal CurrDFD As Integer)
        On Error GoTo hell

        DFD(CurrDFD).VIDEO.ScreenType.Value = write_com("RVA")
        DFD(CurrDFD).VIDEO.Brightness.Value = write_com("RVB")
        DFD(CurrDFD).VIDEO.Colour.Value = write_com("RVC")
        DFD(CurrDFD).VIDEO.mode.Value = write_com("RVD")
        DFD(CurrDFD).VIDEO.Graticule.Value = write_com("RGT")

hell:
    End Sub

    Private Sub Write_VIDEO(ByVal CurrDFD As Integer)
        dull = write_com("WVB", DFD(CurrDFD).VIDEO.Brightness.Value)
        dull = write_com("WVC", DFD(CurrDFD).VIDEO.Colour.Value)
        dull = write_com("WVD", DFD(CurrDFD).VIDEO.mode.Value)
        dull = write_com("WGT", DFD(CurrDFD).VIDEO.Graticule.Value)
    End Sub

    Private Sub Get_P_OP(ByVal CurrDFD As Integer)
        On Error GoTo hell

        DFD(CurrDFD).P_OP.mode.Value = write_com("RPO")
        DFD(CurrDFD).P_OP.Output1.Value = write_com("ROA")
        DFD(CurrDFD).P_OP.Output2.Value = write_com("ROB")
        DFD(CurrDFD).P_OP.Trigger.Value = write_com("ROT")
hell:
    End Sub

    Private Sub Write_P_OP(ByVal CurrDFD As Integer)
        dull = write_com("WPO", DFD(CurrDFD).P_OP.mode.Value)
        dull = write_com("WOA", DFD(CurrDFD).P_OP.Output1.Value)
        dull = write_com("WOB", DFD(CurrDFD).P_OP.Output2.Value)
        dull = write_com("WOT", DFD(CurrDFD).P_OP.Trigger.Value)
    End Sub

    Private Sub Get_Notes(ByVal CurrDFD As Integer)
        On Error GoTo hell

        DFD(CurrDFD).Notes.Label.Value = write_com("RNL")
        DFD(CurrDFD).Notes.Operator_Label.Value = write_com("RNO")
        DFD(CurrDFD).Notes.Location.Value = write_com("RNC")
        DFD(CurrDFD).Notes.Probe.Value = write_com("RNP")
        DFD(CurrDFD).Notes.Notes.Value = write_com("RNN")
hell:
    End Sub

    Private Sub Write_Notes(ByVal CurrDFD As Integer)

        ' Empty note fields are filled with spaces of fixed widths (8, 25, 25, 25, 75), and the
        ' padded values are stored back into the record.
        If DFD(CurrDFD).Notes.Label.Value = "" Then DFD(CurrDFD).Notes.Label.Value = Space(8)
        If DFD(CurrDFD).Notes.Operator_Label.Value = "" Then DFD(CurrDFD).Notes.Operator_Label.Value = Space(25)
        If DFD(CurrDFD).Notes.Location.Value = "" Then DFD(CurrDFD).Notes.Location.Value = Space(25)
        If DFD(CurrDFD).Notes.Probe.Value = "" Then DFD(CurrDFD).Notes.Probe.Value = Space(25)
        If DFD(CurrDFD).Notes.Notes.Value = "" Then DFD(CurrDFD).Notes.Notes.Value = Space(75)

        ' Each note command is sent twice, first as blanks of the field's width and then with the
        ' field's value.
        dull = write_com("WNL", Space(8))
        dull = write_com("WNO", Space(25))
        dull = write_com("WNC", Space(25))
        dull = write_com("WNP", Space(25))
        dull = write_com("WNN", Space(75))

        dull = write_com("WNL", DFD(CurrDFD).Notes.Label.Value)
        dull = write_com("WNO", DFD(CurrDFD).Notes.Operator_Label.Value)
        dull = write_com("WNC", DFD(CurrDFD).Notes.Location.Value)
        dull = write_com("WNP", DFD(CurrDFD).Notes.Probe.Value)
        dull = write_com("WNN", DFD(CurrDFD).Notes.Notes.Value)

    End Sub


    ''' <summary>
    ''' Gets the Valid B-Scan index
    ''' </summary>
    Public Function Get_Valid_BScan_Index(Optional ByVal Enhanced As Boolean = False) As String
        ' Enhanced selects ABZ instead of ABL; both requests pass the same extra write_com
        ' arguments and return the raw reply unchanged.
        Dim Stringindex As String = ""
        If Enhanced Then
            Stringindex = write_com("ABZ", "", False, False, 0, True)
        Else
            Stringindex = write_com("ABL", "", False, False, 0, True)
        End If

        Return Stringindex
    End Function

    Public Function Get_Valid_InspPlan() As String
        Dim InspPlanData As String = ""
        ' A short Utils.Delay runs before the inspection plan is requested, using ASCII 29 (group
        ' separator) as the delimiter argument.
        Utils.Delay(10)
        InspPlanData = Get_AIZString_From_Unit("AIZ11", Chr(29), "")
        Return InspPlanData
    End Function

    Private Sub Get_BScan_settings(ByVal CurrDFD As Integer)
        On Error GoTo hell

        ' Results go into DFDBScan instead of DFD and are assigned to the fields directly, not to
        ' a Value property. A failed read skips the rest, including the ABT wave data.
        DFDBScan(CurrDFD).BScanData.BarWidth = write_com("RBR")
        DFDBScan(CurrDFD).BScanData.BLOS = write_com("RBP")
        DFDBScan(CurrDFD).BScanData.BMode = write_com("RBO")
        DFDBScan(CurrDFD).BScanData.BSpeed = write_com("RBQ")
        DFDBScan(CurrDFD).BScanData.WaveData = write_com("ABT")
hell:
    End Sub

#End Region

#End Region

End Module
