' Downloads one inspection plan from a connected unit and parses the replies into the global
' InspectionPlans array; it also reads calibration records and appends a plan to a text file.
' Get_Inspection_Plan runs the download in order: settings, readings, waveforms, calibrations,
' sequence text, then X and Y labels. Each fetch goes through Get_AIZString_From_Unit, which sends
' one command and then ACKs until the unit signals EOT. The parsers split the joined reply into
' records on RS and fields on US. The settings step must come first, because Grid_Row_Max and
' Grid_Colm_Max size the label and sequence-text arrays built later.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports ZALNOTIX.AppGlobals
Partial Public Module DataStructures
    'GLOBAL VARIABLES

#Region "Download and Read Inspection Plan Data"
    ''' <summary>
    ''' Parses a unit calibration reply into InspectionPlans(CurrIP).Calibration. Element 0 of the
    ''' RS split is skipped, and each later record is used only if it splits into exactly 34 US
    ''' fields (upper bound 33); records of any other length are ignored. A field that fails to
    ''' convert jumps to L0, which shows a message and abandons the remaining records, while records
    ''' already stored stay.
    ''' </summary>
    Private Sub Read_Calibration_Line(ByVal CurrIP As Integer, ByVal DataLine As String)

        Dim Line_Array() As String
        Dim ChannelSettings() As String
        Dim AIZ1_Response As String = ""
        Dim Temp_bin As String = ""
        Dim Transmit1_Setting As Integer = 0

        On Error GoTo L0
        If InStr(DataLine, "IZ") > 0 Then
            Line_Array = Split(DataLine, RS)
            For i As Integer = 1 To Line_Array.GetUpperBound(0)
                ChannelSettings = Split(Line_Array(i), US)
                If ChannelSettings.GetUpperBound(0) = 33 Then
                    ' The array is indexed row first, so field 1 (y) is the first index and field
                    ' 0 (x) the second.
                    Dim Xloc As Integer = ChannelSettings(0)
                    Dim YLoc As Integer = ChannelSettings(1)
                    With InspectionPlans(CurrIP).Calibration(YLoc, Xloc)
                        .Reading_Loc_x = ChannelSettings(0)
                        .Reading_Loc_y = ChannelSettings(1)

                        .Velocity = ChannelSettings(2)
                        .Range = ChannelSettings(3)
                        .Delay = ChannelSettings(4)
                        ' The unit sends probe zero as an integer scaled by 100000, so "150000" is
                        ' stored as the string "1.5".
                        .Probe_Zero = CStr(ChannelSettings(5) / 100000)
                        .System_Gain = ChannelSettings(6)

                        .T_Comp_State = ChannelSettings(7)
                        .T_Comp_K = ChannelSettings(8)
                        .Cal_temp = ChannelSettings(9)
                        .Mat_temp = ChannelSettings(10)

                        .Frequency = ChannelSettings(11)

                        ' Set Transmit Mode  (3 MSBits for (3bits) Pulser mode, rect mode (2bits), units(1bit), Damping (1bit),Trigger (mode 1 bit since no Articulating trigger),
                        AIZ1_Response = Utils.DecToBin(CLng(Val(ChannelSettings(12))), 8) '12= transmitt1 waveform

                        ' Each setting is one character of the 8-character binary string, read
                        ' from its start. For "01101000", tx_Mode gets 0, rect_mode gets 3, units
                        ' 0, damping 1 and trigger 0.
                        .TransmitSet.tx_Mode = Val(AIZ1_Response(0))
                        ' Characters 1 and 2 are joined and read as a base-2 number, so "1" and
                        ' "0" give rect_mode 2.
                        .TransmitSet.rect_mode = Convert.ToByte(CStr(Val(AIZ1_Response(1))) & CStr(Val(AIZ1_Response(2))), 2)
                        .TransmitSet.units = Val(AIZ1_Response(3))
                        .TransmitSet.damping = Val(AIZ1_Response(4))
                        .TransmitSet.trigger = Val(AIZ1_Response(5))

                        .TCG_mode = ChannelSettings(13)
                        .AGC_mode = ChannelSettings(14)

                        .BScanMode = ChannelSettings(15)
                        .BScan_Width = ChannelSettings(16)
                        .BScan_Speed = ChannelSettings(17)


                        .MeasurementMode = ChannelSettings(18)
                        .G1_State = ChannelSettings(19)
                        .G2_State = ChannelSettings(20)
                        .G1_Start = ChannelSettings(21)

                        .G2_Start = ChannelSettings(22)

                        ' The gate widths are read from fields 24 and 25, directly after G2_Start
                        ' in field 22.
                        .G1_Width = ChannelSettings(24)
                        .G2_Width = ChannelSettings(25)

                        .G1_Level = ChannelSettings(26)
                        .G2_Level = ChannelSettings(27)

                        ' In this layout the date (day, month, year) comes before the time (hours,
                        ' minutes, seconds).
                        .Date_Taken.Day = ChannelSettings(28)
                        .Date_Taken.Month = ChannelSettings(29)
                        .Date_Taken.Year = ChannelSettings(30)

                        .Time_Taken.hours = ChannelSettings(31)
                        .Time_Taken.minutes = ChannelSettings(32)
                        .Time_Taken.seconds = ChannelSettings(33)

                    End With

                End If

            Next i

        End If

        Exit Sub

' Error exit for any conversion or indexing failure above; it only reports.
L0:
        MsgBox("Failed on Calibration")
    End Sub
    ''' <summary>
    ''' Parses calibration records in the file layout, where each record must split into exactly 37
    ''' US fields (upper bound 36). Unlike the unit layout, transmit settings are already separate
    ''' fields (12 to 16), probe zero is stored unscaled, and the time fields (31 to 33) precede the
    ''' date fields (34 to 36).
    ''' </summary>
    Private Sub Read_Calibration_FromFile(ByVal CurrIP As Integer, ByVal DataLine As String)

        Dim Line_Array() As String
        Dim ChannelSettings() As String
        Dim AIZ1_Response As String = ""
        Dim Temp_bin As String = ""
        Dim Transmit1_Setting As Integer = 0

        On Error GoTo L0
        If InStr(DataLine, "IZ") >= 0 Then
            Line_Array = Split(DataLine, RS)
            For i As Integer = 1 To Line_Array.GetUpperBound(0)
                ChannelSettings = Split(Line_Array(i), US)
                If ChannelSettings.GetUpperBound(0) = 36 Then
                    ' The array is indexed row first, as in Read_Calibration_Line: y (field 1) is
                    ' the first index and x (field 0) the second.
                    Dim Xloc As Integer = ChannelSettings(0)
                    Dim YLoc As Integer = ChannelSettings(1)

                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Reading_Loc_x = ChannelSettings(0)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Reading_Loc_y = ChannelSettings(1)

                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Velocity = ChannelSettings(2)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Range = ChannelSettings(3)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Delay = ChannelSettings(4)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Probe_Zero = ChannelSettings(5)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).System_Gain = ChannelSettings(6)

                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).T_Comp_State = ChannelSettings(7)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).T_Comp_K = ChannelSettings(8)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Cal_temp = ChannelSettings(9)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Mat_temp = ChannelSettings(10)

                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Frequency = ChannelSettings(11)

                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).TransmitSet.tx_Mode = ChannelSettings(12)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).TransmitSet.rect_mode = ChannelSettings(13)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).TransmitSet.units = ChannelSettings(14)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).TransmitSet.damping = ChannelSettings(15)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).TransmitSet.trigger = ChannelSettings(16)

                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).TCG_mode = ChannelSettings(17)

                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).AGC_mode = ChannelSettings(18)

                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).BScanMode = ChannelSettings(19)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).BScan_Width = ChannelSettings(20)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).BScan_Speed = ChannelSettings(21)

                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).MeasurementMode = ChannelSettings(22)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).G1_State = ChannelSettings(23)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).G2_State = ChannelSettings(24)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).G1_Start = ChannelSettings(25)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).G2_Start = ChannelSettings(26)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).G1_Width = ChannelSettings(27)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).G2_Width = ChannelSettings(28)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).G1_Level = ChannelSettings(29)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).G2_Level = ChannelSettings(30)

                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Time_Taken.hours = ChannelSettings(31)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Time_Taken.minutes = ChannelSettings(32)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Time_Taken.seconds = ChannelSettings(33)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Date_Taken.Day = ChannelSettings(34)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Date_Taken.Month = ChannelSettings(35)
                    InspectionPlans(CurrIP).Calibration(YLoc, Xloc).Date_Taken.Year = ChannelSettings(36)


                End If
            Next i

        End If

        Exit Sub

' Error exit; records stored before the failure are kept.
L0:
        MsgBox("Failed on Calibration")
    End Sub

    ''' <summary>
    ''' Fetches thickness readings with command AIZ7, joining reply chunks with RS. The reply is
    ''' parsed and Has_Readings_Attached is set only when both grid maxima are numeric; otherwise
    ''' the flag keeps its previous value.
    ''' </summary>
    Public Sub Get_Inspection_Readings(ByVal CurrIP As Integer)

        'Routine to download the readings for the Inspection plan in question
        Dim AIZ7_Response As String = ""
        Dim AIZ1_Response As String = ""
        Dim Expected_readings As Integer = 0


        Try
            AIZ7_Response = Get_AIZString_From_Unit("AIZ7", RS, "Downloading Thickness Readings :")
            Application.DoEvents()

            If IsNumeric(InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max) And IsNumeric(InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max) Then
                ' A zero column count is rewritten as "1", so a single-column plan with
                ' Grid_Row_Max "20" gives 20 expected readings rather than 0.
                If Val(InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max) = 0 Then InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max = "1"


                '15/02/2009
                Expected_readings = CInt(Val(InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max) * Val(InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max))


                '02/02/09
                If InStr(AIZ7_Response, "IZ") > 0 And InStr(AIZ7_Response, "-1") = 0 Then
                    ' Runs only when the reply carries "IZ" and no "-1" anywhere; a "-1" reply
                    ' from the unit means no readings, and the flag is cleared instead.
                    Call Read_Readings_Line(CurrIP, AIZ7_Response, False)
                    InspectionPlans(CurrIP).ISP_Settings.Has_Readings_Attached = True

                Else
                    InspectionPlans(CurrIP).ISP_Settings.Has_Readings_Attached = False
                End If

            End If


        Catch Excep As Exception
            ' Exceptions are reported and swallowed, so Get_Inspection_Plan carries on with the
            ' next step.
            MsgBox("Error " & Excep.ToString)

        End Try
    End Sub
    ''' <summary>
    ''' Sends Command once, then keeps sending ACK to collect the reply chunks. It returns "NACK"
    ''' unchanged, returns a no-data reply (no "IZ", or containing "-1") as received, and otherwise
    ''' returns every chunk with Seperator appended after each. Callers choose RS or US as the
    ''' separator, and that choice decides how their parser splits the text.
    ''' </summary>
    Function Get_AIZString_From_Unit(ByVal Command As String, Optional ByVal Seperator As String = RS, Optional ByVal DisplayString As String = "") As String

        Dim Temp_Response As String = ""
        Dim AIZ_Response As String = ""
        Dim Return_value As String = ""
        Dim Expected_readings As Integer = 0
        Dim frmCounter As Integer = 0

        Try
            Temp_Response = write_com(Command, "", False, False, 50, False, vbCr) ' AIZ3
            Application.DoEvents()

            ' "NACK" is passed straight back so callers can compare against it.
            If Temp_Response = "NACK" Then
                AIZ_Response = "NACK"
                Exit Try
            End If

            'Ok is there anydata?
            If InStr(Temp_Response, "IZ") > 0 And InStr(Temp_Response, "-1") = 0 Then        'Ok we have data to deal with
                AIZ_Response = AIZ_Response & Temp_Response & Seperator
                ' The loop ends when a chunk contains EOT or comes back empty. For example,
                ' "IZ7..", then "part2", then "..EOT" build the string "IZ7.." & Sep & "part2" &
                ' Sep & "..EOT" & Sep.
                Do While (InStr(Temp_Response, EOT) = 0) And (Temp_Response.Length > 0)
                    If DisplayString <> "" Then
                        ' When a display string is given, the transfer form shows it with the
                        ' count of ACKs sent so far as progress.
                        frm_TransferView.Set_Text_Label(DisplayString & frmCounter)
                    End If
                    Temp_Response = write_com(ACK, "", False, False, 5, False, vbCr) ' AIZ3
                    AIZ_Response = AIZ_Response & Temp_Response & Seperator
                    frmCounter += 1
                Loop
            Else            'Should have the data return
                AIZ_Response = Temp_Response
            End If



        Catch Excep As Exception
            ' On an exception, whatever was collected up to that point is still returned below.
            MsgBox("Error " & Excep.ToString)

        End Try
        ' Trim(EOT) removes EOT characters only at the two ends of the string.
        Return AIZ_Response.Trim(EOT)
    End Function
    Function Write_Inspection_Readings(ByVal CurrIP As Integer, Optional ByVal Previous_Readings As Boolean = False) As Boolean


        Return True
    End Function
    ''' <summary> Routine to download the Y thickness Labels 
    '''     Format = AIZ14 <RS> Inspection Plan Number <US> Custom Label <US> ...</summary>
    Public Sub Get_Thickness_Labels(ByVal CurrIP As Integer)

        ' AIZ14 fetches the X labels and AIZ15 the Y labels, and the second reply reuses the
        ' AIZ14_Response variable. Chunks are joined with US, so continuation chunks become
        ' further fields of the same record.
        Dim AIZ14_Response As String = ""
        Dim AIZ15_Response As String = ""
        Dim Expected_readings As Integer = 0

        Try
            AIZ14_Response = Get_AIZString_From_Unit("AIZ14", US, "Downloading XCustom Labels :")
            Application.DoEvents()

            ' A "-1" anywhere in the reply, or a NACK, marks that label set invalid instead of
            ' parsing it.
            If InStr(AIZ14_Response, "-1") = 0 And AIZ14_Response <> "NACK" Then
                Call ReadXCustomLine(CurrIP, AIZ14_Response)
            Else
                InspectionPlans(CurrIP).XCustomLabels.IsValid = False
            End If
            AIZ14_Response = Get_AIZString_From_Unit("AIZ15", US, "Downloading YCustom Labels :")
            Application.DoEvents()
            ' The Y labels are handled the same way as the X labels; each set gets its own
            ' validity flag.
            If InStr(AIZ14_Response, "-1") = 0 And AIZ14_Response <> "NACK" Then
                Call ReadYCustomLine(CurrIP, AIZ14_Response)
            Else
                InspectionPlans(CurrIP).YCustomLabels.IsValid = False
            End If
            Application.DoEvents()

        Catch Excep As Exception
            MsgBox("Error " & Excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fetches per-row sequence text with AIZ10, joining chunks with US. If the reply holds "-1" or
    ''' is NACK, Has_Sequence_Text is cleared.
    ''' </summary>
    Public Sub Get_SequenceText_Labels(ByVal CurrIP As Integer)


        Dim Expected_readings As Integer = 0
        Dim AIZ10_Response As String = ""

        Try
            AIZ10_Response = Get_AIZString_From_Unit("AIZ10", US, "Downloading Sequence Text :")
            Application.DoEvents()

            If InStr(AIZ10_Response, "-1") = 0 And AIZ10_Response <> "NACK" Then
                Call ReadSequenceText(CurrIP, AIZ10_Response)
            Else
                InspectionPlans(CurrIP).ISP_Settings.Has_Sequence_Text = False
            End If
            Application.DoEvents()


        Catch Excep As Exception
            MsgBox("Error " & Excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds SequenceText with upper bound Grid_Row_Max, so a plan with 3 rows gets slots 0 to
    ''' 3, and clears every slot. It then fills the slots from the second RS record, field i going
    ''' to slot i.
    ''' </summary>
    Public Sub ReadSequenceText(ByVal CurrIP As Integer, ByVal DataLine As String)

        Dim Line_Array() As String
        Dim Inter_Array() As String
        Dim i As Integer

        ReDim InspectionPlans(CurrIP).SequenceText(CInt(InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max))
        For i = 0 To InspectionPlans(CurrIP).SequenceText.GetUpperBound(0)
            InspectionPlans(CurrIP).SequenceText(i).TextLabel = ""
        Next i

        Try
            Line_Array = Split(DataLine, RS)
            ' If the reply has no RS, Line_Array(1) throws and the catch shows error code 2000;
            ' the cleared array stays in place.
            Inter_Array = Split(Line_Array(1), US)
            If Inter_Array.GetUpperBound(0) >= 1 Then
                For i = 0 To Inter_Array.GetUpperBound(0)
                    ' Non-empty fields fill slots up to the upper bound, and any surplus field is
                    ' dropped. With Grid_Row_Max "3", the fields A,"",B,C,D fill slots 0 to 3 with
                    ' A, "", B and C, and D is dropped.
                    If (Inter_Array(i) <> "" Or Inter_Array(i) = CR) And i <= InspectionPlans(CurrIP).SequenceText.GetUpperBound(0) Then
                        InspectionPlans(CurrIP).SequenceText(i).TextLabel = Inter_Array(i)
                        ' The flag is set on the first non-empty label and is never cleared here.
                        InspectionPlans(CurrIP).ISP_Settings.Has_Sequence_Text = True
                    ElseIf i < InspectionPlans(CurrIP).SequenceText.GetUpperBound(0) Then
                        InspectionPlans(CurrIP).SequenceText(i).TextLabel = ""
                    End If
                Next i
            End If

        Catch
            MsgBox(My.Resources.RS_ErrorCode & 2000)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the X label array with upper bound Grid_Colm_Max and clears it, then copies labels
    ''' from the second RS record. There is no Try here, so a non-numeric Grid_Colm_Max makes CInt
    ''' throw to the caller's catch.
    ''' </summary>
    Public Sub ReadXCustomLine(ByVal CurrIP As Integer, ByVal DataLine As String)

        Dim Line_Array() As String
        Dim Inter_Array() As String
        Dim i As Integer

        ReDim InspectionPlans(CurrIP).XCustomLabels.Label(CInt(InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max))
        For i = 0 To InspectionPlans(CurrIP).XCustomLabels.Label.GetUpperBound(0)
            InspectionPlans(CurrIP).XCustomLabels.Label(i) = ""
        Next i


        Line_Array = Split(DataLine, RS)
        If Line_Array.GetUpperBound(0) >= 1 Then
            ' Trimming US first removes the empty fields that leading or trailing separators would
            ' create.
            Inter_Array = Split(Line_Array(1).Trim(US), US)
            For i = 0 To Inter_Array.GetUpperBound(0)
                ' Only indexes strictly below the upper bound are filled, so the last slot always
                ' stays "". With Grid_Colm_Max 3, labels go to slots 0 to 2.
                If (Inter_Array(i) <> "" Or Inter_Array(i) = CR) And i < InspectionPlans(CurrIP).XCustomLabels.Label.GetUpperBound(0) Then
                    InspectionPlans(CurrIP).XCustomLabels.Label(i) = Inter_Array(i)
                    InspectionPlans(CurrIP).XCustomLabels.IsValid = True
                    InspectionPlans(CurrIP).ISP_Settings.Has_Custom_Labels = True
                ElseIf i < InspectionPlans(CurrIP).XCustomLabels.Label.GetUpperBound(0) Then
                    InspectionPlans(CurrIP).XCustomLabels.Label(i) = ""
                End If
            Next i
        End If

    End Sub
    ''' <summary>
    ''' Builds the Y labels the same way from Grid_Row_Max, but without the clearing loop, so slots
    ''' that are never assigned are left as Nothing after the ReDim.
    ''' </summary>
    Public Sub ReadYCustomLine(ByVal CurrIP As Integer, ByVal DataLine As String)

        Dim Line_Array() As String
        Dim Inter_Array() As String
        Dim i As Integer

        ReDim InspectionPlans(CurrIP).YCustomLabels.Label(CInt(InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max))


        Line_Array = Split(DataLine, RS)
        If Line_Array.GetUpperBound(0) >= 1 Then
            Inter_Array = Split(Line_Array(1).Trim(US), US)
            For i = 0 To Inter_Array.GetUpperBound(0)
                ' As with the X labels, only indexes below the upper bound are filled.
                If (Inter_Array(i) <> "" Or Inter_Array(i) = CR) And i < InspectionPlans(CurrIP).YCustomLabels.Label.GetUpperBound(0) Then
                    InspectionPlans(CurrIP).YCustomLabels.Label(i) = Inter_Array(i)
                    InspectionPlans(CurrIP).YCustomLabels.IsValid = True
                    InspectionPlans(CurrIP).ISP_Settings.Has_Custom_Labels = True
                ElseIf i < InspectionPlans(CurrIP).YCustomLabels.Label.GetUpperBound(0) Then
                    InspectionPlans(CurrIP).YCustomLabels.Label(i) = ""
                End If
            Next i
        End If

    End Sub
    ''' <summary> Downloads the waveform data from each of the locations.
    ''' </summary>
    ''' <param name="CurrIP"></param>
    ''' <remarks></remarks>
    Public Sub Get_Thickness_ReadingWaveform(ByVal CurrIP As Integer)


        ' Fetches waveforms with AIZ9, joining chunks with RS. The reply is not checked for "-1"
        ' or NACK before being handed to Read_WaveLine.
        Dim AIZ9_Response As String = ""
        Dim Expected_readings As Integer = 0

        Try
            AIZ9_Response = Get_AIZString_From_Unit("AIZ9", RS, "Downloading Waveforms :")
            Application.DoEvents()

            ' The waveforms are parsed only when both grid maxima are numeric; otherwise the reply
            ' is discarded.
            If IsNumeric(InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max) And IsNumeric(InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max) Then


                Expected_readings = CInt(Val(InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max) * Val(InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max))
                ' EOT, CR and LF are trimmed from both ends before parsing.
                Read_WaveLine(CurrIP, AIZ9_Response.Trim(EOT, CR, LF))
            End If

        Catch Excep As Exception
            MsgBox("Error " & Excep.ToString)

        End Try
    End Sub
    Public Function Write_Thickness_ReadingWaveform(ByVal CurrIP As Integer) As Boolean

        'Routine to write the waveform data to the unit

        Return True
    End Function

    ''' <summary>
    ''' Drives a complete slot download and moves the progress bar through 20, 50, 65, 80 and 100.
    ''' The readings, waveform, sequence-text and label steps catch their own exceptions, so a
    ''' failure in them shows a message but the download continues and still returns True.
    ''' </summary>
    Public Function Get_Inspection_Plan(ByVal CurrPCIP As Integer, ByVal CurrDFDIP As Integer) As Boolean
        Dim Is_Error As Boolean = False

        ' Any error jumps to L0, which reports it, hides the form and returns False. The remaining
        ' steps are skipped.
        On Error GoTo L0
        'Modified 16 May 2007


        Call frm_TransferView.Set_Text_Label("Downloading Slot " & CurrDFDIP)
        DownloadPanel.Show()
        Download_ProgressBar.Value = 0

        ' The settings step returns the PC-side plan index, and every later step uses that
        ' returned index rather than the one passed in. It must run first because it supplies the
        ' grid sizes the later parsers depend on.
        CurrPCIP = Get_Inspection_Plan_Settings(CurrDFDIP, CurrPCIP)
        Application.DoEvents()
        Download_ProgressBar.Value = 20

        Call Get_Inspection_Readings(CurrPCIP)
        Application.DoEvents()
        Download_ProgressBar.Value = 50

        Call Get_Thickness_ReadingWaveform(CurrPCIP)
        Application.DoEvents()
        Download_ProgressBar.Value = 65

        'Get Calibration if necessary
        Call Get_Thickness_Calibrations(CurrPCIP)
        Download_ProgressBar.Value = 80
        Application.DoEvents()

        ' Sequence text and labels come last; both size their arrays from the grid maxima
        ' downloaded above.
        Call Get_SequenceText_Labels(CurrPCIP)
        Call Get_Thickness_Labels(CurrPCIP)
        Download_ProgressBar.Value = 100
        Application.DoEvents()
        frm_Communications.Hide()

        Return True

' Reached only through On Error. It reports Err.Description, hides the communications form and
' returns False.
L0:
        MsgBox("Failed on Download " & Err.Description)
        frm_Communications.Hide()
        Return False
    End Function
    ''' <summary>
    ''' Appends one plan to Filepath as tagged lines, so several plans can share one file, each
    ''' starting with its own IP line. Everything goes through file number 1, which stays open until
    ''' the close at the end.
    ''' </summary>
    Public Sub SaveInspectionPlan_to_File(ByVal CurrIP As Integer, ByRef Filepath As String)


        Dim NewFile As Boolean = False
        Dim Setting_line As String = ""


        ' The existence check must happen before FileOpen, because opening in Append mode creates
        ' the file.
        If Not FileExists(Filepath) Then
            NewFile = True
        End If

        FileOpen(1, Filepath, OpenMode.Append)


        'First The Settings Line

        If NewFile Then
            ' The header line with the application version is written only when the file is new.
            Print(1, "#LANSARA INSPECTION FILE - PrireTro" & String.Format(" - Version {0}", My.Application.Info.Version.ToString) & vbCrLf)
        End If

        ' Print adds no line end of its own, so each record ends with an explicit vbCrLf. After
        ' its tag, a line uses US or RS as shown, or whatever the Construct function returns.
        Print(1, "IP" & US & CurrIP & vbCrLf)
        Print(1, "IPS" & US & Construct_Inspection_Settings_String(CurrIP, US, False) & vbCrLf)

        Print(1, "IPT" & RS & Construct_SequenceText_String(CurrIP) & vbCrLf)
        Print(1, "IPR" & Construct_Measurements_String(CurrIP, RS, US) & vbCrLf)
        ' The waveforms are written straight to file number 1 rather than returned as a string, so
        ' this call must sit between the IPR and IPM lines while the file is open.
        Construct_Waveform_To_File(CurrIP, 1, RS, US)
        Print(1, "IPM" & Construct_PreviousReadings_String(CurrIP, RS, US) & vbCrLf)


        Print(1, "IPX" & RS & Construct_CustomLabel_String(CurrIP, "X") & vbCrLf)
        Print(1, "IPY" & RS & Construct_CustomLabel_String(CurrIP, "Y") & vbCrLf)
        ' The calibration line is the last record of each plan; the close that follows releases
        ' file number 1.
        Print(1, "IPC" & Construct_Calibration_String(CurrIP, RS, US) & vbCrLf)


        FileClose(1)

    End Sub

#End Region
End Module
