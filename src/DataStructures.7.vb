' Moves instrument settings, curves and waveforms between the program and the instrument, using
' three-letter commands sent through comms_module.write_com. Get_* methods store each reply in the
' matching field of the shared DFD array. Write_* methods send those fields back, mostly as R/W
' command pairs such as RVL/WVL. Write_Panel frames a full panel upload: it sends setup commands
' and the WPS target store, then Write_PanelData walks every settings group while moving the
' shared Download_ProgressBar, and WSM and ADP close the sequence. The curve and wave readers
' split a comma-separated reply whose first field is skipped or used as an identifier.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Module DataStructures

    ''' <summary>
    ''' Sends each settings group of one stored panel in a fixed order and raises the progress bar
    ''' by about six per group, so the bar reaches 100 only after Notes. AGC has no step of its own,
    ''' and the three gates together cover 66 to 78. On any failure it shows code 1008 and rethrows,
    ''' so Write_Panel's own handler also runs.
    ''' </summary>
    Private Sub Write_PanelData(ByVal FileIndex As Integer, ByVal PanelNb As Integer)

        Try

            ' Resets the communications form's bar before the first group is sent.
            Call Frm_Communications.SetProgresBar(0)

            Call Write_UTIL(PCDataFile(FileIndex).Panels(PanelNb).UTILS)
            Call Set_ProgressBar(6)

            Call Write_CAL(PCDataFile(FileIndex).Panels(PanelNb).CAL)
            Call Set_ProgressBar(12)

            Call Write_AMP(PCDataFile(FileIndex).Panels(PanelNb).AMP)
            Call Set_ProgressBar(18)

            Call Write_TX(PCDataFile(FileIndex).Panels(PanelNb).TX)
            Call Set_ProgressBar(24)

            Call Write_Meas(PCDataFile(FileIndex).Panels(PanelNb).MEAS)
            Call Set_ProgressBar(30)

            Call Write_Print(PCDataFile(FileIndex).Panels(PanelNb).PRNT)
            Call Set_ProgressBar(36)

            Call Write_A_CAL(PCDataFile(FileIndex).Panels(PanelNb).A_CAL)
            Call Set_ProgressBar(42)

            Call Write_DAC(PCDataFile(FileIndex).Panels(PanelNb).DAC, comms_module.Ref_Info_DFD.softwareVers)
            Call Set_ProgressBar(48)

            Call Write_TCG(PCDataFile(FileIndex).Panels(PanelNb).TCG)
            Call Set_ProgressBar(54)

            Call Write_AWS(PCDataFile(FileIndex).Panels(PanelNb).AWS)
            Call Set_ProgressBar(60)

            Call Write_AVG(PCDataFile(FileIndex).Panels(PanelNb).AVG)
            Call Set_ProgressBar(66)

            Call Write_AGC(PCDataFile(FileIndex).Panels(PanelNb).AGC)

            ' Gates 0 to 2 are written one after another, and each is given the panel's AMP
            ' detector value.
            For kkk = 0 To 2
                Call Write_GATE(PCDataFile(FileIndex).Panels(PanelNb).GATE(kkk), kkk, PCDataFile(FileIndex).Panels(PanelNb).AMP.Detector.Value)
            Next kkk
            Call Set_ProgressBar(78)

            Call Write_VIDEO(PCDataFile(FileIndex).Panels(PanelNb).VIDEO)
            Call Set_ProgressBar(84)

            Call Write_P_OP(PCDataFile(FileIndex).Panels(PanelNb).P_OP)
            Call Set_ProgressBar(86)

            Call Write_User_Settings(PCDataFile(FileIndex).Panels(PanelNb).UserSettings)
            Call Set_ProgressBar(90)

            Call Write_Notes(PCDataFile(FileIndex).Panels(PanelNb).Notes)
            Call Set_ProgressBar(100)

        Catch

            MsgBox(My.Resources.RS_ErrorCode & "1008")
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' DoEvents lets the window repaint between blocking serial calls. It also means other queued
    ''' UI events can run while a transfer is still in progress.
    ''' </summary>
    Public Sub Set_ProgressBar(ByVal Value As Integer)

        Download_ProgressBar.Value = Value
        Application.DoEvents()

    End Sub

    Private Sub Set_Progress_Label(ByVal Label As String)

        Download_Label.Text = Label
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' FileIndex and PCStoreIndex choose the panel in PCDataFile, and DestinationStore is the
    ''' instrument store it is written to. Replies to the framing commands are not checked.
    ''' </summary>
    Public Sub Write_Panel(ByVal FileIndex As Integer, ByVal PCStoreIndex As Integer, ByVal DestinationStore As Integer)

        Try

            Dim answer As String = ""

            Call Set_ProgressBar(0)

            answer = comms_module.write_com("WHD", "0", False, False, 0, False, vbCr)
            answer = comms_module.write_com("WDM", "0", False, False, 0, False, vbCr)
            answer = comms_module.write_com("WYM", "0", False, False, 0, False, vbCr)
            ' The target store is sent before any panel data, so the writes that follow land in
            ' that store.
            answer = comms_module.write_com("WPS", DestinationStore, False, False, 0, False, vbCr)

            ' Exceptions inside are shown there as 1008 and passed on, so WSM and ADP are not sent
            ' after a partial write.
            Call Write_PanelData(FileIndex, PCStoreIndex)

            answer = comms_module.write_com("WSM", "0", False, False, 0, False, vbCr)
            ' ADP is the only command here sent with a non-zero wait argument (35).
            answer = comms_module.write_com("ADP", "", False, False, 35, False, vbCr)

        Catch

            MsgBox(My.Resources.RS_ErrorCode & "1009")

        End Try

    End Sub

    ''' <summary>
    ''' Reads the DAC (RRP) or TCG (RYP) point list into DFD(CurrDFD). The first field of the reply
    ''' is skipped, and the rest are read as X,Y pairs into 1-based CurveX/CurveY. For example,
    ''' "RRP,10,20,30,40" splits to UBound 4, Loopx takes 1 and 3, giving points (10,20) and
    ''' (30,40), and NumPoints becomes Str(2), which is " 2" with a leading space.
    ''' </summary>
    Public Sub GetCurvePoints(ByVal CurrDFD As Integer, ByVal CurveType As String)

        Dim curveData As String
        Dim strArray() As String
        Dim XPoint(10) As String
        Dim YPoint(10) As String
        Dim aLoop As Integer

        curveData = ""

        Try

            Select Case CurveType

                Case "DAC"

                    curveData = comms_module.write_com("RRP", "", False, False, 0, True, vbCr)

                Case "TCG"

                    curveData = comms_module.write_com("RYP", "", False, False, 0, True, vbCr)

            End Select

            ' A reply shorter than 7 characters counts as no curve: the count is set to zero and
            ' the valid flag is cleared. Any other CurveType leaves curveData empty, so it also
            ' reaches this branch, but neither inner case matches and nothing is changed.
            If Len(curveData) < 7 Then

                Select Case CurveType

                    Case "DAC"

                        DFD(CurrDFD).DAC.CurvesPoints.NumPoints.Value = Str(0)
                        DFD(CurrDFD).DAC.ValidDAC = False

                    Case "TCG"

                        DFD(CurrDFD).TCG.CurvesPoints.NumPoints.Value = Str(0)
                        DFD(CurrDFD).TCG.ValidTCG = False

                End Select

                Exit Sub

            Else

                strArray = Split(curveData, ",", -1, CompareMethod.Text)
                aLoop = 1

                Select Case CurveType

                    Case "DAC"

                        ' If the reply has an odd number of values after the first field,
                        ' strArray(Loopx + 1) goes out of range. The error shows 1010 with the
                        ' earlier points already stored and the valid flag left unchanged.
                        For Loopx = 1 To UBound(strArray) Step 2

                            DFD(CurrDFD).DAC.CurvesPoints.CurveX(aLoop) = strArray(Loopx)
                            DFD(CurrDFD).DAC.CurvesPoints.CurveY(aLoop) = strArray(Loopx + 1)
                            aLoop = aLoop + 1

                        Next

                        DFD(CurrDFD).DAC.CurvesPoints.NumPoints.Value = Str(aLoop - 1)
                        DFD(CurrDFD).DAC.ValidDAC = True

                    Case "TCG"

                        For Loopx = 1 To UBound(strArray) Step 2

                            DFD(CurrDFD).TCG.CurvesPoints.CurveX(aLoop) = strArray(Loopx)
                            DFD(CurrDFD).TCG.CurvesPoints.CurveY(aLoop) = strArray(Loopx + 1)
                            aLoop = aLoop + 1

                        Next

                        DFD(CurrDFD).TCG.CurvesPoints.NumPoints.Value = Str(aLoop - 1)
                        DFD(CurrDFD).TCG.ValidTCG = True

                End Select

            End If

        Catch
            MsgBox(My.Resources.RS_ErrorCode & "1010")

        End Try

    End Sub

    ''' <summary>
    ''' Parses the same RRP/RYP reply into the caller's structure instead of DFD. It returns True
    ''' only when the pairs were parsed. A short reply or an unmatched CurveType leaves ReturnValue
    ''' False through Exit Try, and a parse error also returns False after showing 1010.
    ''' </summary>
    Public Function GetCurvePoints(ByRef CurvePoints As T_CurvePoints, ByVal CurveType As String) As Boolean

        Dim str As String
        Dim strArray() As String
        Dim XPoint(10) As String
        Dim YPoint(10) As String
        Dim aLoop As Integer
        Dim ReturnValue As Boolean

        str = ""
        ReturnValue = False

        Try

            Select Case CurveType

                Case "DAC"

                    str = comms_module.write_com("RRP", "", False, False, 0, True, vbCr)

                Case "TCG"

                    str = comms_module.write_com("RYP", "", False, False, 0, True, vbCr)

            End Select

            If Len(str) < 7 Then

                XPoint(0) = -1
                YPoint(0) = -1
                CurvePoints.IsValid = False
                Exit Try

            Else

                strArray = Split(str, ",", -1, CompareMethod.Text)
                aLoop = 1

                For Loopx = 1 To UBound(strArray) Step 2

                    CurvePoints.CurveX(aLoop) = strArray(Loopx)
                    CurvePoints.CurveY(aLoop) = strArray(Loopx + 1)
                    aLoop = aLoop + 1

                Next

                ' Here the count is stored as a number, not through Str.
                CurvePoints.NumPoints.Value = (aLoop - 1)
                CurvePoints.IsValid = True
                ReturnValue = True

            End If

        Catch
            ReturnValue = False
            MsgBox(My.Resources.RS_ErrorCode & "1010")

        End Try

        Return ReturnValue

    End Function

    ''' <summary>
    ''' Sends the 255 min/max pairs of DFD(CurrDFD).ALog as one AWS payload. The payload starts with
    ''' a comma, for example ",3,7,4,9,..." for 510 values. Trim removes the leading space Str adds
    ''' to positive numbers, and Str always writes "." as the decimal point. The command is sent up
    ''' to six times (counter 0 to 5), stopping at the first reply that is exactly "ACK". After six
    ''' other replies it returns False.
    ''' </summary>
    Public Function WriteWave(ByVal CurrDFD As Integer) As Boolean

        Dim loopI As Integer
        Dim NumElements As Integer
        Dim StringToWrite As String
        Dim answer As String

        NumElements = 254
        StringToWrite = ""
        For loopI = 0 To NumElements
            StringToWrite = StringToWrite & "," & Trim(Str(DFD(CurrDFD).ALog.minVals(loopI).Value))
            StringToWrite = StringToWrite & "," & Trim(Str(DFD(CurrDFD).ALog.maxVals(loopI).Value))
        Next
        Dim counter As Integer

        For counter = 0 To 5

            answer = comms_module.write_com("AWS", StringToWrite, False, False, 0, False, vbCr)

            If answer = "ACK" Then
                Return True
            End If

        Next counter

        Return False

    End Function

    ''' <summary>
    ''' Same upload as the index overload, but it takes its values from the DFDType passed in.
    ''' Inside this method the parameter name hides the module's DFD array.
    ''' </summary>
    Public Function WriteWave(ByVal DFD As DFDType) As Boolean
        Dim loopI As Integer
        Dim NumElements As Integer
        Dim StringToWrite As String
        Dim answer As String

        NumElements = 254
        StringToWrite = ""
        For loopI = 0 To NumElements
            StringToWrite = StringToWrite & "," & Trim(Str(DFD.ALog.minVals(loopI).Value))
            StringToWrite = StringToWrite & "," & Trim(Str(DFD.ALog.maxVals(loopI).Value))
        Next
        Dim counter As Integer

        For counter = 0 To 5

            answer = comms_module.write_com("AWS", StringToWrite, False, False, 0, False, vbCr)

            If answer = "ACK" Then
                Return True
            End If

        Next counter

        Return False

    End Function

    ''' <summary>
    ''' Reads a min/max wave with the given command into the caller's structure. Any runtime error
    ''' jumps to ErrorHandler and returns False, and values stored before the error stay in place.
    ''' </summary>
    Public Function GetMinMaxWave(ByRef WavePoints As MinMaxCurveImageType, ByVal WaveTypeCMD As String) As Boolean
        Dim strtext As String
        Dim loopJ As Integer
        Dim CurrIndex As Integer
        Dim strarray() As String
        Dim PointsRead As Integer
        Dim ReturnValue As Boolean

        ReturnValue = False
        On Error GoTo ErrorHandler
        CurrIndex = 0
        strtext = comms_module.write_com(WaveTypeCMD, "", False, False, 0, True, vbCr)

        strarray = Split(strtext, ",", -1, CompareMethod.Text)

        ' Limits the reply size against the array. With minVals 0 to 254 the limit is 255*2 = 510.
        ' A reply of one identifier plus 510 values has UBound 510, so 509 <= 510 passes and fills
        ' indexes 0 to 254.
        If (strarray.GetUpperBound(0) - 1) <= ((WavePoints.minVals.GetUpperBound(0) + 1) * 2) Then

            PointsRead = 0

            For loopJ = 1 To UBound(strarray) Step 2
                WavePoints.minVals(PointsRead).Value = strarray(loopJ)
                WavePoints.maxVals(PointsRead).Value = strarray(loopJ + 1)
                PointsRead = PointsRead + 1
            Next loopJ

            ReturnValue = True

        Else
            ReturnValue = False
        End If

        Return ReturnValue

ErrorHandler:
        Return False
    End Function

    ''' <summary>
    ''' Stores every field after the first with Val, so reply position n goes to Values(n) and text
    ''' that is not numeric becomes 0. An empty reply splits to one element, so the loop does not
    ''' run and it still returns True. A reply longer than the array raises an error, which returns
    ''' False.
    ''' </summary>
    Public Function GetWaveArray(ByRef ArrayVals As ValueCurveImageType, ByVal WaveTypeCMD As String) As Boolean
        Dim strtext As String
        Dim loopJ As Integer
        Dim strarray() As String
        Dim CurrIndex As Integer

        On Error GoTo ErrorHandler

        CurrIndex = 0

        strtext = comms_module.write_com(WaveTypeCMD, "", False, False, 0, True, vbCr)

        strarray = Split(strtext, ",", -1, CompareMethod.Text)

        For loopJ = 1 To UBound(strarray)
            ArrayVals.Values(loopJ) = Val(strarray(loopJ))
        Next loopJ

        Return True

ErrorHandler:
        Return False
    End Function

    ''' <summary>
    ''' Uses the first reply field to choose which DFD(CurrDFD) image is filled. An unknown
    ''' identifier changes nothing, and any error exits silently with the values read so far kept.
    ''' </summary>
    Public Sub GetWave(ByVal CurrDFD As Integer, ByVal WaveTypeCMD As String)
        Dim strtext As String
        Dim SplitStringAscii() As String
        Dim CurrIndex As Integer
        Dim ID As String

        On Error GoTo ErrorHandler

        CurrIndex = 0

        If CurrDFD <> 0 Then

            strtext = comms_module.write_com(WaveTypeCMD, "", False, False, 0, True, vbCr)

        Else

            strtext = comms_module.write_com(WaveTypeCMD, "", False, False, 0, True, vbCr)

        End If

        SplitStringAscii = Split(strtext, ",", -1, CompareMethod.Text)
        ID = SplitStringAscii(0)

        Select Case ID

            Case "AWT"          ' Alog Waveform (min/max)

                CurrIndex = 0

                ' Pairs fill indexes from 0. For example, "AWT,5,9,6,8" gives minVals(0)=5,
                ' maxVals(0)=9, minVals(1)=6 and maxVals(1)=8.
                For loopJ = 1 To UBound(SplitStringAscii, 1) Step 2

                    DFD(CurrDFD).ALog.minVals(CurrIndex).Value = Val(SplitStringAscii(loopJ))
                    DFD(CurrDFD).ALog.maxVals(CurrIndex).Value = Val(SplitStringAscii(loopJ + 1))
                    CurrIndex = CurrIndex + 1

                Next loopJ

            Case "ADC"          ' DAC Amplitude (min/max)
                CurrIndex = 0

                For loopJ = 1 To UBound(SplitStringAscii, 1) Step 2

                    DFD(CurrDFD).DAC.DacCurveImage.minVals(CurrIndex).Value = Val(SplitStringAscii(loopJ))
                    DFD(CurrDFD).DAC.DacCurveImage.maxVals(CurrIndex).Value = Val(SplitStringAscii(loopJ + 1))
                    CurrIndex = CurrIndex + 1

                Next loopJ

            Case "YC"           ' TCG Curve

                ' The TCG image always reads exactly fields 1 to 254, whatever the reply length. A
                ' shorter reply raises an error and exits with a partial image.
                For CurrIndex = 1 To 254

                    DFD(CurrDFD).TCG.TCGCurveImage.Values(CurrIndex) = Val(SplitStringAscii(CurrIndex))

                Next CurrIndex

            Case "AAC"          ' Average Curve

                CurrIndex = 0

                For loopJ = 1 To UBound(SplitStringAscii, 1) Step 2

                    DFD(CurrDFD).AVG.AvgCurveImage.minVals(CurrIndex).Value = Val(SplitStringAscii(loopJ))
                    DFD(CurrDFD).AVG.AvgCurveImage.maxVals(CurrIndex).Value = Val(SplitStringAscii(loopJ + 1))
                    CurrIndex = CurrIndex + 1

                Next loopJ

        End Select

        Exit Sub

ErrorHandler:

    End Sub

    ''' <summary>
    ''' Stores the ATS reply as the log's date text. Errors are swallowed, so the previous value
    ''' stays.
    ''' </summary>
    Public Sub Get_Alog_Date(ByVal AlogNb As Integer)

        Try

            DFD(AlogNb).AlogDate.Value = comms_module.write_com("ATS", "", False, False, 0, True, vbCr)

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Same ATS query, but it passes 5000 as the wait argument and returns the reply. It returns an
    ''' empty string if the call fails.
    ''' </summary>
    Public Function Get_Alog_Date() As String

        Dim readValue As String = ""
        Const readTimeout As Integer = 5000

        Try

            readValue = comms_module.write_com("ATS", "", False, False, readTimeout, True, vbCr)

        Catch

        End Try

        Return readValue

    End Function

    Private Sub Get_AMP(ByVal CurrDFD As Integer)

        Dim Frequency As String
        Dim FrequencyList() As String = New String() {"1MHz", "2.25MHz", "5MHz", "10MHz", "15MHz", "Wide"}
        Dim FreqStringList() As String = New String() {"1MHz", "2.25MHz", "5MHz", "Wide", "Narrow"}

        ' A failed read is passed on to the caller. Fields not yet read keep their previous values.
        Try

            DFD(CurrDFD).AMP.Contour.Value = comms_module.write_com("RCT", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).AMP.Detector.Value = comms_module.write_com("RDT", "", False, False, 0, False, vbCr)

            ' Frequency keeps "BEL" unless RFQ is read below. In that case a "BEL" reply to RFR is
            ' replaced by "BEL" itself.
            Frequency = "BEL"

            DFD(CurrDFD).AMP.FreqString.Value = comms_module.write_com("RFS", "", False, False, 0, False, vbCr)

            'If Freq Select reports "Bel" then the freq is an enumerated type,
            ' so read the freq string and replace the "Bel" value.
            If (InStr(DFD(CurrDFD).AMP.FreqString.Value, "BEL") > 0) Then
                Frequency = comms_module.write_com("RFQ", "", False, False, 0, False, vbCr)
                ' The RFQ reply is passed to Utils.IsTextNumeric together with FreqStringList, and
                ' that result becomes the frequency string.
                DFD(CurrDFD).AMP.FreqString.Value = Utils.IsTextNumeric(FreqStringList, Frequency)
            End If

            DFD(CurrDFD).AMP.Frequency.Value = comms_module.write_com("RFR", "", False, False, 0, False, vbCr)

            If InStr(DFD(CurrDFD).AMP.Frequency.Value, "BEL") > 0 Then DFD(CurrDFD).AMP.Frequency.Value = Frequency

            DFD(CurrDFD).AMP.Reject.Value = comms_module.write_com("RRJ", "", False, False, 0, False, vbCr)

        Catch

            Throw

        End Try


    End Sub

    Private Sub Get_CAL(ByVal CurrDFD As Integer)

        ' If one read fails, the remaining calibration fields keep their old values and the error
        ' is passed on to the caller.
        Try

            DFD(CurrDFD).CAL.Zero.Value = comms_module.write_com("RPZ", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).CAL.Velocity.Value = comms_module.write_com("RVL", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).CAL.Range.Value = comms_module.write_com("RRG", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).CAL.Delay.Value = comms_module.write_com("RTD", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).CAL.RefGain.Value = comms_module.write_com("RGR", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).CAL.Gain.Value = comms_module.write_com("RGN", "", False, False, 0, False, vbCr)

        Catch

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Sends the six calibration fields with range and delay first, an order different from
    ''' Get_CAL's reads. Replies are kept in answer but not checked, and errors reach the caller.
    ''' </summary>
    Private Sub Write_CAL(ByVal CurrDFD As Integer)

        Dim answer As String

        PrintTraceWithFunctionName("Start", System.Reflection.MethodBase.GetCurrentMethod().Name)

        answer = comms_module.write_com("WRG", DFD(CurrDFD).CAL.Range.Value, False, False, 0, False, vbCr)
        answer = comms_module.write_com("WTD", DFD(CurrDFD).CAL.Delay.Value, False, False, 0, False, vbCr)
        answer = comms_module.write_com("WPZ", DFD(CurrDFD).CAL.Zero.Value, False, False, 0, False, vbCr)
        answer = comms_module.write_com("WVL", DFD(CurrDFD).CAL.Velocity.Value, False, False, 0, False, vbCr)
        answer = comms_module.write_com("WGR", DFD(CurrDFD).CAL.RefGain.Value, False, False, 0, False, vbCr)
        answer = comms_module.write_com("WGN", DFD(CurrDFD).CAL.Gain.Value, False, False, 0, False, vbCr)

        PrintTraceWithFunctionName("End", System.Reflection.MethodBase.GetCurrentMethod().Name)

    End Sub

    Private Sub Write_AMP(ByVal CurrDFD As Integer)

        Dim answer As String

        PrintTraceWithFunctionName("Start", System.Reflection.MethodBase.GetCurrentMethod().Name)

        ' The same Frequency.Value is sent by WFR and by the WFQ fallback, so only the command
        ' changes.
        answer = comms_module.write_com("WFR", DFD(CurrDFD).AMP.Frequency.Value, False, False, 0, False, vbCr)

        'If the above freq set fails, then try the freq select type.
        If InStr(answer, "BEL") > 0 Then
            answer = comms_module.write_com("WFQ", DFD(CurrDFD).AMP.Frequency.Value, False, False, 0, False, vbCr)
        End If

        answer = comms_module.write_com("WDT", DFD(CurrDFD).AMP.Detector.Value, False, False, 0, False, vbCr)

        answer = comms_module.write_com("WRJ", DFD(CurrDFD).AMP.Reject.Value, False, False, 0, False, vbCr)

        answer = comms_module.write_com("WCT", DFD(CurrDFD).AMP.Contour.Value, False, False, 0, False, vbCr)

        PrintTraceWithFunctionName("End", System.Reflection.MethodBase.GetCurrentMethod().Name)

    End Sub

    ''' <summary>
    ''' Reads the six transmitter fields in order. A failure rethrows and leaves the later fields
    ''' unchanged.
    ''' </summary>
    Private Sub Get_TX(ByVal CurrDFD As Integer)

        Try

            PrintTraceWithFunctionName("Start", System.Reflection.MethodBase.GetCurrentMethod().Name)

            DFD(CurrDFD).TX.Damping.Value = comms_module.write_com("RPD", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).TX.mode.Value = comms_module.write_com("RSD", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).TX.PRFMax.Value = comms_module.write_com("RPF", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).TX.Width.Value = comms_module.write_com("RTW", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).TX.Volts.Value = comms_module.write_com("RPV", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).TX.Edge.Value = comms_module.write_com("RPE", "", False, False, 0, False, vbCr)

            PrintTraceWithFunctionName("End", System.Reflection.MethodBase.GetCurrentMethod().Name)

        Catch

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Each reply is put in the module-level dull and never read, so failed writes are not detected
    ''' here.
    ''' </summary>
    Private Sub Write_TX(ByVal CurrDFD As Integer)

        PrintTraceWithFunctionName("Start", System.Reflection.MethodBase.GetCurrentMethod().Name)

        dull = comms_module.write_com("WPD", DFD(CurrDFD).TX.Damping.Value, False, False, 0, False, vbCr)
        dull = comms_module.write_com("WSD", DFD(CurrDFD).TX.mode.Value, False, False, 0, False, vbCr)
        dull = comms_module.write_com("WPF", DFD(CurrDFD).TX.PRFMax.Value, False, False, 0, False, vbCr)
        dull = comms_module.write_com("WTW", DFD(CurrDFD).TX.Width.Value, False, False, 0, False, vbCr)
        dull = comms_module.write_com("WPV", DFD(CurrDFD).TX.Volts.Value, False, False, 0, False, vbCr)
        dull = comms_module.write_com("WPE", DFD(CurrDFD).TX.Edge.Value, False, False, 0, False, vbCr)

        PrintTraceWithFunctionName("End", System.Reflection.MethodBase.GetCurrentMethod().Name)

    End Sub

    ''' <summary>
    ''' GateNum 0 maps to A, 1 to B, and any other value to I. That letter is added to the level,
    ''' start, state and width read commands, so gate 1 sends RLB, RSB, RGB and RWB.
    ''' </summary>
    Private Sub Get_GATE(ByVal CurrDFD As Integer, ByVal GateNum As Integer)

        Dim GateChar As String

        Try

            PrintTraceWithFunctionName("Start", System.Reflection.MethodBase.GetCurrentMethod().Name)

            If GateNum = 0 Then

                GateChar = "A"

            ElseIf GateNum = 1 Then

                GateChar = "B"

            Else

                GateChar = "I"

            End If

            DFD(CurrDFD).GATE(GateNum).Level.Value = comms_module.write_com("RL" & GateChar, "", False, False, 0, False, vbCr)
            DFD(CurrDFD).GATE(GateNum).Start.Value = comms_module.write_com("RS" & GateChar, "", False, False, 0, False, vbCr)
            DFD(CurrDFD).GATE(GateNum).State.Value = comms_module.write_com("RG" & GateChar, "", False, False, 0, False, vbCr)
            DFD(CurrDFD).GATE(GateNum).Width.Value = comms_module.write_com("RW" & GateChar, "", False, False, 0, False, vbCr)

            PrintTraceWithFunctionName("End", System.Reflection.MethodBase.GetCurrentMethod().Name)

        Catch

            Throw

        End Try

    End Sub

    Private Sub Write_GATE(ByVal CurrDFD As Integer, ByVal GateNum As Integer)

        Dim GateChar As String
        Dim newvalue As Single

        PrintTraceWithFunctionName("Start", System.Reflection.MethodBase.GetCurrentMethod().Name)

        If GateNum = 0 Then

            GateChar = "A"

        ElseIf GateNum = 1 Then

            GateChar = "B"

        Else

            GateChar = "I"

        End If

        ' When the detector value is 3, the level sent is (level + 100) / 2. For example, a stored
        ' -20 is sent as Str(40), " 40", and 60 is sent as " 80". The stored level is not changed.
        If DFD(CurrDFD).AMP.Detector.Value = 3 Then

            newvalue = (Val(DFD(CurrDFD).GATE(GateNum).Level.Value) + 100) / 2
            dull = comms_module.write_com("WL" & GateChar, Str(newvalue), False, False, 0, False, vbCr)

        Else

            dull = comms_module.write_com("WL" & GateChar, DFD(CurrDFD).GATE(GateNum).Level.Value, False, False, 0, False, vbCr)

        End If

        dull = comms_module.write_com("WS" & GateChar, DFD(CurrDFD).GATE(GateNum).Start.Value, False, False, 0, False, vbCr)
        dull = comms_module.write_com("WG" & GateChar, DFD(CurrDFD).GATE(GateNum).State.Value, False, False, 0, False, vbCr)
        dull = comms_module.write_com("WW" & GateChar, DFD(CurrDFD).GATE(GateNum).Width.Value, False, False, 0, False, vbCr)

        PrintTraceWithFunctionName("End", System.Reflection.MethodBase.GetCurrentMethod().Name)

    End Sub

    ''' <summary>
    ''' Reads twelve measurement fields one at a time. A failure rethrows and leaves the fields not
    ''' yet read unchanged.
    ''' </summary>
    Private Sub Get_Meas(ByVal CurrDFD As Integer)

        Try

            PrintTraceWithFunctionName("Start", System.Reflection.MethodBase.GetCurrentMethod().Name)

            DFD(CurrDFD).MEAS.Angle.Value = comms_module.write_com("RAG", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).MEAS.Blanking.Value = comms_module.write_com("RBK", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).MEAS.Hud.Value = comms_module.write_com("RHD", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).MEAS.Hud2.Value = comms_module.write_com("RHS", "", False, False, 0, False, vbCr)

            DFD(CurrDFD).MEAS.mode.Value = comms_module.write_com("RMM", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).MEAS.Thick.Value = comms_module.write_com("RTH", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).MEAS.TMin.Value = comms_module.write_com("RTM", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).MEAS.Trigger.Value = comms_module.write_com("RMT", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).MEAS.Offset.Value = comms_module.write_com("RXO", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).MEAS.Halfskip.Value = comms_module.write_com("RGH", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).MEAS.CSurfaceMode.Value = comms_module.write_com("RCM", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).MEAS.CSurfaceRadius.Value = comms_module.write_com("RCR", "", False, False, 0, False, vbCr)

            PrintTraceWithFunctionName("End", System.Reflection.MethodBase.GetCurrentMethod().Name)

        Catch

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Reads distance (ACD) and height (ASH). Unlike the other Get methods here, errors are
    ''' swallowed, so a failed read keeps the previous value without telling the caller.
    ''' </summary>
    Public Sub Get_DistanceHeight(ByVal CurrDFD As Integer)

        Try

            PrintTraceWithFunctionName("Start", System.Reflection.MethodBase.GetCurrentMethod().Name)

            DFD(CurrDFD).MEAS.Distance.Value = comms_module.write_com("ACD", "", False, False, 0, False, vbCr)
            DFD(CurrDFD).MEAS.height.Value = comms_module.write_com("ASH", "", False, False, 0, False, vbCr)

            PrintTraceWithFunctionName("End", System.Reflection.MethodBase.GetCurrentMethod().Name)

        Catch

        End Try

    End Sub

End Module
