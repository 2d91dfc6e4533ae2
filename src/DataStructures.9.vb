' Reads and writes BScan stores and inspection plans on a connected unit by sending command
' strings through write_com and storing the replies in the shared PCDataFile and InspectionPlans
' arrays. Get_BScan selects a store on the unit, sets read-only mode and refreshes it, fills the
' next free BScan slot of a PC data file group by group, then restores the BScan mode it read at
' the start. Write_BScan does the reverse, sending a stored slot's groups to a chosen unit store.
' The plan functions parse an FS-separated plan line into a plan slot, and build and send the
' plan's settings, previous readings, custom labels and sequence text as AIZ commands, most of
' them judged by whether the unit replies "ACK".
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization
Imports System.IO
Imports SpreadsheetGear
Imports SpreadsheetGear.Advanced.Cells
Imports SpreadsheetGear.Drawing
Imports SpreadsheetGear.Windows.Forms
Imports System.Reflection


Partial Public Module DataStructures
' =========================================================================
' FOR BSCAN
' =========================================================================
    ''' <summary>
    ''' On a failed read the fields already read keep their values and the rest stay unset; no
    ''' message is shown.
    ''' </summary>
    Private Function Get_BScan_settings() As T_BScanData
        ' There are five read commands, one per field of T_BScanData. Each field holds the unit's
        ' raw reply. Write_BScan_Settings sends the same five fields back with WBR, WBP, WBO, WBQ
        ' and ABV.
        On Error GoTo Error_Handler
        Get_BScan_settings.BarWidth = write_com("RBR", "", False, False, 0, False, vbCr)
        Get_BScan_settings.BLOS = write_com("RBP", "", False, False, 0, False, vbCr)
        Get_BScan_settings.BMode = write_com("RBO", "", False, False, 0, False, vbCr)
        Get_BScan_settings.BSpeed = write_com("RBQ", "", False, False, 0, False, vbCr)
        Get_BScan_settings.WaveData = write_com("ABT", "", False, False, 0, False, vbCr)
        Exit Function
Error_Handler:
    End Function
    ''' <summary>
    ''' This overload writes straight into DFDBScan(CurrDFD).GATE(GateNum) and returns nothing. An
    ''' error jumps to a handler with no code, so the fields read before the failure keep their new
    ''' values.
    ''' </summary>
    Private Sub Get_BScan_Gates(ByVal CurrDFD As Integer, ByVal GateNum As Integer)

        On Error GoTo ERROR_HANDLER

        Dim GateLetter As String

        ' GateNum 0 maps to letter A and 1 maps to B. Any other value, including 2 or a negative
        ' number, maps to I, so GateNum 2 gives the level command "RLI".
        If GateNum = 0 Then
            GateLetter = "A"
        ElseIf GateNum = 1 Then
            GateLetter = "B"
        Else
            GateLetter = "I"
        End If

        'Get Gate Level
        DFDBScan(CurrDFD).GATE(GateNum).Level.Value = write_com("RL" & GateLetter, "", False, False, 0, False, vbCr)

        'Get Gate Position
        DFDBScan(CurrDFD).GATE(GateNum).Start.Value = write_com("RS" & GateLetter, "", False, False, 0, False, vbCr)

        'Get Gate State
        DFDBScan(CurrDFD).GATE(GateNum).State.Value = write_com("RG" & GateLetter, "", False, False, 0, False, vbCr)


        'Get Gate Width
        DFDBScan(CurrDFD).GATE(GateNum).Width.Value = write_com("RW" & GateLetter, "", False, False, 0, False, vbCr)

ERROR_HANDLER:

    End Sub

    ''' <summary>
    ''' Get_BScan uses this overload for gates 0 and 1. It returns a gate built from the unit's
    ''' replies, and on error it shows a message box and returns the partly filled gate.
    ''' </summary>
    Private Function Get_BScan_Gates(ByVal GateNum As Integer) As GATEType

        ' The result is assigned before error handling begins, so a failed read still returns this
        ' instance with whichever fields were set.
        Get_BScan_Gates = New GATEType
        On Error GoTo ERROR_HANDLER

        Dim GateLetter As String

        If GateNum = 0 Then
            GateLetter = "A"
        ElseIf GateNum = 1 Then
            GateLetter = "B"
        Else
            GateLetter = "I"
        End If

        'Get Gate Level
        Get_BScan_Gates.Level.Value = write_com("RL" & GateLetter, "", False, False, 0, False, vbCr)

        'Get Gate Position
        Get_BScan_Gates.Start.Value = write_com("RS" & GateLetter, "", False, False, 0, False, vbCr)

        'Get Gate State
        Get_BScan_Gates.State.Value = write_com("RG" & GateLetter, "", False, False, 0, False, vbCr)


        'Get Gate Width
        Get_BScan_Gates.Width.Value = write_com("RW" & GateLetter, "", False, False, 0, False, vbCr)
        Exit Function
ERROR_HANDLER:
        MsgBox("Error in Get Bscan Gates")
    End Function

    Public Sub Get_BScan(ByVal CurrDFD As Integer)
        ' Short form that always uses PC data file 0.
        Get_BScan(0, CurrDFD)
    End Sub
    ''' <summary>
    ''' CurrDFDIndex is the store number on the unit, while PCStoreIndex is the PC-side slot chosen
    ''' by GetNextFreeBScanSlot, so the two numbers need not match. On any error the handler only
    ''' shows a message, which skips the mode restore, IsValid and ApplyTags.
    ''' </summary>
    Public Sub Get_BScan(ByVal FileIndex As Integer, ByVal CurrDFDIndex As Integer)

        On Error GoTo ERROR_HANDLER
        PrintTraceWithFunctionName("Start", MethodBase.GetCurrentMethod().Name)

        Dim response As String
        Dim PCStoreIndex As Integer = 0
        Set_Progress_Label("Downloading BScan " & CurrDFDIndex)
        Set_ProgressBar(0)

        ' Only the first download into a file entry marks it loaded and asks for a filename. Later
        ' calls reuse the name already set.
        If PCDataFile(FileIndex).IsLoaded = False Then
            PCDataFile(FileIndex).IsLoaded = True
            PCDataFile(FileIndex).Filename = GetUserFilename(FileIndex)
        End If


        ' Keeps the unit's current BScan mode so that WBO can send it back once every group has
        ' been read.
        response = write_com("RBO", "", False, False, 0, False, vbCr)

        'Get DFD#, test if sequential then ok.
        PCStoreIndex = GetNextFreeBScanSlot(FileIndex)
        ' The store select, read-only switch and refresh are all sent before the first field read
        ' below. Their replies go into dull and are not checked.
        dull = write_com("WBN", CurrDFDIndex, False, False, 0, False, vbCr)               'Copy PLC Store to current PLC Work store
        dull = write_com("WBM", 1, False, False, 0, False, vbCr)                          'Change BScan to Read Only Mode

        dull = write_com("ABA", "", False, False, 0, False, vbCr)                         'Tell unit to refresh all readings in current UT Work store

        'Get Serial No of BScan/DFD
        ' Check SerialNumber ,  if valid then get model , load baseunit type.
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).Serial.Value = write_com("AMD", "", False, False, 0, True, vbCr)

        ' PanelID is the PC slot number as text, so slot 3 gives "3".
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).PanelID.Value = CStr(PCStoreIndex)

        ' set Alog date
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).AlogDate.Value = Get_Alog_Date()

        ' The model is derived from the serial just read, so the serial read must come first.
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).Model.Value = Models.Get_UnitDetails_FullString(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).Serial.Value).ModelType
        Set_ProgressBar(10)

        ' Errors inside Get_BScan_settings are swallowed there, so this method carries on even
        ' when some settings are missing.
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).BScanData = Get_BScan_settings

        Set_ProgressBar(20)
        ' Only gates 0 and 1 are read here. GATE(2) of the slot keeps whatever it held before.
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).GATE(0) = Get_BScan_Gates(0)
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).GATE(1) = Get_BScan_Gates(1)

        Set_ProgressBar(30)
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).AMP = Get_AMP()
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).TX = Get_TX()
        Set_ProgressBar(40)
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).MEAS = Get_Meas()
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).PRNT = Get_Print()

        Set_ProgressBar(50)
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).A_CAL = Get_A_CAL()
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).UTILS = Get_UTIL()

        Set_ProgressBar(60)
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).VIDEO = Get_VIDEO()
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).P_OP = Get_P_OP()

        Set_ProgressBar(70)
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).CAL = Get_CAL()

        Set_ProgressBar(80)
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).Notes = Get_Notes()

        Set_ProgressBar(90)
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).UserSettings = Get_User_Settings()

        Set_ProgressBar(95)
        ' IsValid is set only after every group above has been read without an error reaching this
        ' method's handler.
        PCDataFile(FileIndex).DFDBScan(PCStoreIndex).IsValid = True
        ' Sends back the mode captured before the store was switched to read-only.
        dull = write_com("WBO", response, False, False, 0, False, vbCr)                   'Change BScan back to original
        Set_ProgressBar(100)
        ApplyTags(PCDataFile(FileIndex).DFDBScan(PCStoreIndex))
        PrintTraceWithFunctionName("End", MethodBase.GetCurrentMethod().Name)

        Exit Sub

ERROR_HANDLER:
        MsgBox("Error in GetBscan")
    End Sub

    ''' <summary>
    ''' Selects DestinationStore with WBN, writes the slot's groups in a fixed order, then sends WBM
    ''' with 0, where Get_BScan sends 1, and finally an ABA refresh.
    ''' </summary>
    Public Sub Write_BScan(ByVal FileIndex As Integer, ByVal PCStoreIndex As Integer, ByVal DestinationStore As Integer)
        PrintTraceWithFunctionName("Start", MethodBase.GetCurrentMethod().Name)

        Try

            Frm_Communications.SetProgresBar(0)
            Set_Progress_Label("Uploading BScan " & CStr(PCStoreIndex))

            dull = write_com("WBN", DestinationStore, False, False, 0, False, vbCr)

            Set_ProgressBar(0)
            Write_UTIL(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).UTILS)
            Write_TX(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).TX)
            Set_ProgressBar(20)
            Write_CAL(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).CAL)
            Write_AMP(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).AMP)
            Set_ProgressBar(40)
            Write_Meas(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).MEAS)
            ' This takes indexes rather than a structure and reads BScanData from the same
            ' PCDataFile slot.
            Write_BScan_Settings(FileIndex, PCStoreIndex)


            ' Writes gates 0, 1 and 2, each with the AMP detector value converted to Integer. AMP
            ' must therefore hold a numeric detector value by this point.
            For X As Integer = 0 To 2
                Write_GATE(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).GATE(X), X, CType(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).AMP.Detector.Value, Integer))
            Next

            Set_ProgressBar(55)
            Write_Print(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).PRNT)
            Write_A_CAL(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).A_CAL)
            Set_ProgressBar(70)
            Write_VIDEO(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).VIDEO)
            Set_ProgressBar(85)
            Write_P_OP(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).P_OP)
            Write_Notes(PCDataFile(FileIndex).DFDBScan(PCStoreIndex).Notes)
            dull = write_com("WBM", 0, False, False, 0, False, vbCr)
            dull = write_com("ABA", "", False, False, 0, False, vbCr)
            Set_ProgressBar(100)

        Catch

            PrintTraceWithFunctionName("End", MethodBase.GetCurrentMethod().Name)
            MsgBox(My.Resources.RS_ErrorCode & "1019")
        End Try

        PrintTraceWithFunctionName("End", MethodBase.GetCurrentMethod().Name)

    End Sub
    ''' <summary>
    ''' Sends the five stored BScan fields with write commands that mirror the reads in
    ''' Get_BScan_settings. An error shows code 1020 and stops the remaining sends.
    ''' </summary>
    Public Sub Write_BScan_Settings(ByVal FileIndex As Integer, ByVal CurrDFD As Integer)
        On Error GoTo ERROR_HANDLER
        PrintTraceWithFunctionName("Start", MethodBase.GetCurrentMethod().Name)
        dull = write_com("WBR", PCDataFile(FileIndex).DFDBScan(CurrDFD).BScanData.BarWidth, False, False, 0, False, vbCr)

        dull = write_com("WBP", PCDataFile(FileIndex).DFDBScan(CurrDFD).BScanData.BLOS, False, False, 0, False, vbCr)

        dull = write_com("WBO", PCDataFile(FileIndex).DFDBScan(CurrDFD).BScanData.BMode, False, False, 0, False, vbCr)

        dull = write_com("WBQ", PCDataFile(FileIndex).DFDBScan(CurrDFD).BScanData.BSpeed, False, False, 0, False, vbCr)

        dull = write_com("ABV", PCDataFile(FileIndex).DFDBScan(CurrDFD).BScanData.WaveData, False, False, 0, False, vbCr)

        PrintTraceWithFunctionName("End", MethodBase.GetCurrentMethod().Name)
        Exit Sub

ERROR_HANDLER:
        MsgBox(My.Resources.RS_ErrorCode & "1020")

    End Sub





    ''' <summary>
    ''' Asks the unit for plan CurrDFDIP and parses the reply into slot CurrIP when it contains
    ''' "IZ". It returns the slot that was finally used. With no "IZ" in the reply, CurrIP is
    ''' returned unchanged and no slot is touched.
    ''' </summary>
    Public Function Get_Inspection_Plan_Settings(ByVal CurrDFDIP As Integer, ByVal CurrIP As Integer) As Integer

        Dim response As String = ""
        Dim PlanResult As Integer = -1
        'get plan
        response = write_com("AIZ6,", CurrDFDIP, False, False, 0, True, vbCr)


        ' InStr returns 0 when "IZ" is absent, so only a reply containing it is parsed.
        If InStr(response, "IZ", CompareMethod.Binary) > 0 Then
            Read_Inspection_Plan_Line(CurrIP, response)

            'Validation to check Plan not already in system
            PlanResult = CheckforPlanLoaded(InspectionPlans(CurrIP).ISP_Settings.GroupID, CurrIP)
            If PlanResult <> -1 Then
                InspectionPlans(CurrIP).IsValid = False
                CurrIP = PlanResult
                Read_Inspection_Plan_Line(CurrIP, response)
            End If
            ' PlanSource is set on the slot that is returned, which may be the earlier duplicate.
            InspectionPlans(CurrIP).PlanSource = 1


        End If

        Return CurrIP

    End Function
    ''' <summary>
    ''' This is a linear search by GroupID from slot 1 up to CurrIP inclusive, converted with CInt,
    ''' and the first match wins. Slot 0 is never checked, and -1 means no match, which also happens
    ''' when CurrIP is 0.
    ''' </summary>
    Private Function CheckforPlanLoaded(ByVal GroupID As String, ByVal CurrIP As String) As Integer

        Dim ReturnValue As Integer = -1
        For X As Integer = 1 To CInt(CurrIP)
            If GroupID = InspectionPlans(X).ISP_Settings.GroupID Then
                ReturnValue = X
                Exit For
            End If
        Next
        Return ReturnValue
    End Function
    ''' <summary>
    ''' A line needs at least 33 fields (indexes 0 to 32); a shorter one throws at the first missing
    ''' index, and there is no handler here. The method always returns True.
    ''' </summary>
    Public Function Read_Inspection_Plan_Line(ByVal CurrIP As Integer, ByVal DataString As String, Optional ByVal FieldSep As String = FS) As Object

        Dim SplitString() As String
        Dim StringArray As String
        SplitString = Split(DataString, FS)
        ' Field 18 is turned into an 8-character binary string. Only its character at index 7 is
        ' used, as Grid_Mode.
        StringArray = DecToBin(CLng(SplitString(18)), 8)

        ' The readings are re-initialised from the raw fields 24 and 23 before anything else is
        ' stored, so the later override of field 23 does not affect this sizing.
        ReInitialise_Reading(CurrIP, CInt(SplitString(24)), CInt(SplitString(23)))
        InspectionPlans(CurrIP).ISP_Settings.Location_ID = SplitString(1)
        InspectionPlans(CurrIP).ISP_Settings.Location_Notes = SplitString(2)

        ' Note 0 is always cleared, and notes 1 to 15 come from fields 3 to 17 in order.
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(0) = ""
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(1) = SplitString(3)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(2) = SplitString(4)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(3) = SplitString(5)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(4) = SplitString(6)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(5) = SplitString(7)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(6) = SplitString(8)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(7) = SplitString(9)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(8) = SplitString(10)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(9) = SplitString(11)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(10) = SplitString(12)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(11) = SplitString(13)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(12) = SplitString(14)

        InspectionPlans(CurrIP).ISP_Settings.User_Notes(13) = SplitString(15)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(14) = SplitString(16)
        InspectionPlans(CurrIP).ISP_Settings.User_Notes(15) = SplitString(17)


        InspectionPlans(CurrIP).ISP_Settings.Grid_Mode = StringArray(7)
        If InspectionPlans(CurrIP).ISP_Settings.Grid_Mode = "0" Then ' unconstrained path 2 has no co-ords in the 1 or 0 position
            ' When Grid_Mode is "0", the column maximum stored below becomes 1 whatever field 23
            ' held.
            SplitString(23) = 1
        End If

        InspectionPlans(CurrIP).ISP_Settings.inc_Mode = SplitString(19)
        InspectionPlans(CurrIP).ISP_Settings.Grid_Store_Mode = SplitString(20)
        InspectionPlans(CurrIP).ISP_Settings.Alarm_Limit_Min = SplitString(21)
        InspectionPlans(CurrIP).ISP_Settings.Alarm_Limit_Max = SplitString(22)
        InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max = SplitString(23)
        InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max = SplitString(24)
        InspectionPlans(CurrIP).ISP_Settings.AskNotes = SplitString(25)
        'randomise groupid if empty - due to SX.210 upgrade 21/02/08
        If (SplitString(26) = "") Then
            SplitString(26) = CStr(RandomNumber(100000, 0))
        End If
        ' GroupID is the key CheckforPlanLoaded uses to spot a plan that is already loaded.
        InspectionPlans(CurrIP).ISP_Settings.GroupID = SplitString(26)

        ' Time and date parts are copied as given, from fields 27 to 32, without any checks.
        InspectionPlans(CurrIP).ISP_Settings.TimeSaved.hours = SplitString(27)
        InspectionPlans(CurrIP).ISP_Settings.TimeSaved.minutes = SplitString(28)
        InspectionPlans(CurrIP).ISP_Settings.TimeSaved.seconds = SplitString(29)

        InspectionPlans(CurrIP).ISP_Settings.DateSaved.Day = SplitString(30)
        InspectionPlans(CurrIP).ISP_Settings.DateSaved.Month = SplitString(31)
        InspectionPlans(CurrIP).ISP_Settings.DateSaved.Year = SplitString(32)
        InspectionPlans(CurrIP).IsValid = True

        Return True

    End Function

    ''' <summary>
    ''' Waits 50 ms and then sends AIZ127. The result is True only for an "ACK" reply; "NACK", an
    ''' empty reply or anything else leaves it False.
    ''' </summary>
    Public Function Write_Plan_Complete(ByVal CurrIP As Integer) As Boolean
        PrintTraceWithFunctionName("Start", MethodBase.GetCurrentMethod().Name)
        'DECLERATE THE VARIABLES USED
        Dim response As String
        Write_Plan_Complete = False

        response = ""
        System.Threading.Thread.Sleep(50)
        response = write_com("AIZ127", "", False, False, 0, False, vbCr)

        If response = "ACK" Then
            Write_Plan_Complete = True
        ElseIf response = "NACK" Then
            Write_Plan_Complete = False
        End If
        PrintTraceWithFunctionName("End", MethodBase.GetCurrentMethod().Name)

    End Function
    ''' <summary>
    ''' Sends one AIZ2 command per grid cell carrying that cell's previous thickness, with a 20 ms
    ''' pause after each. A 2-row by 3-column plan sends 6 commands.
    ''' </summary>
    Public Function Write_PreviousData_Text(ByVal CurrIP As Integer) As Boolean

        PrintTraceWithFunctionName("Start", MethodBase.GetCurrentMethod().Name)
        'DECLERATE THE VARIABLES USED
        Dim response As String
        Dim DataString As String
        Dim Command As String = "AIZ2"
        Dim Sendstring As String = ""
        Write_PreviousData_Text = True
        response = ""
        DataString = ""

        ' The outer variable runs over Grid_Row_Max and the inner one over Grid_Colm_Max, and
        ' PreviousReadings is indexed in that order. With a row maximum of 0 nothing is sent and
        ' the result stays True.
        For Column = 0 To CInt(InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max - 1)

            For Row = 0 To CInt(InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max - 1)
                Sendstring = Command & FS & CStr(InspectionPlans(CurrIP).PreviousReadings(Column, Row).Thickness)
                response = write_com(CStr(Sendstring), "", False, False, 0, False, vbCr)
                System.Threading.Thread.Sleep(20)
                ' Exit For leaves only the inner loop. The next outer pass still sends its cells,
                ' while the result stays False.
                If response <> "ACK" Then
                    Write_PreviousData_Text = False
                    Exit For
                End If

            Next Row

        Next Column

        PrintTraceWithFunctionName("End", MethodBase.GetCurrentMethod().Name)

    End Function
    ''' <summary>
    ''' Sends the Y labels as one AIZ5 command, then the X labels as one AIZ4 command, and stops
    ''' after Y if that reply is not "ACK". Each loop runs to GetUpperBound(0) - 1, so with an upper
    ''' bound of 10 the labels at indexes 0 to 9 are sent.
    ''' </summary>
    Public Function Write_CustomLabels_Text(ByVal CurrIP As Integer) As Boolean
        PrintTraceWithFunctionName("Start", MethodBase.GetCurrentMethod().Name)
        Dim response As String = ""
        Write_CustomLabels_Text = True
        Dim CommandX As String = "AIZ4"
        Dim CommandY As String = "AIZ5"
        For LabelIndex As Integer = 0 To InspectionPlans(CurrIP).YCustomLabels.Label.GetUpperBound(0) - 1
            ' TrimStart strips only leading spaces, so an all-space label counts as blank. A blank
            ' Y label is sent as its 1-based number, so a blank label at index 2 becomes "3".
            If (InspectionPlans(CurrIP).YCustomLabels.Label(LabelIndex)).TrimStart(" ") = "" Then
                CommandY &= FS & LabelIndex + 1
            Else
                CommandY &= FS & InspectionPlans(CurrIP).YCustomLabels.Label(LabelIndex)

            End If

        Next
        response = write_com(CommandY, "", False, False, 0, False, vbCr)
        System.Threading.Thread.Sleep(50)
        'Failure
        If response <> "ACK" Then
            Write_CustomLabels_Text = False
            Exit Function
        End If

        For LabelIndex As Integer = 0 To InspectionPlans(CurrIP).XCustomLabels.Label.GetUpperBound(0) - 1
            If (InspectionPlans(CurrIP).XCustomLabels.Label(LabelIndex)).TrimStart(" ") = "" Then
                ' A blank X label is replaced by the column letter text from Get_ColAlpha_From_Int
                ' for its 1-based position.
                CommandX &= FS & Get_ColAlpha_From_Int(LabelIndex + 1)
            Else
                CommandX &= FS & InspectionPlans(CurrIP).XCustomLabels.Label(LabelIndex)

            End If
        Next
        response = write_com(CommandX, "", False, False, 0, False, vbCr)

        If response <> "ACK" Then
            Write_CustomLabels_Text = False
        End If
        PrintTraceWithFunctionName("End", MethodBase.GetCurrentMethod().Name)


    End Function


    ''' <summary>
    ''' Joins the raw labels with no blank substitution, each preceded by FS, so a non-empty result
    ''' starts with FS. Any Axis other than "X" selects the Y labels.
    ''' </summary>
    Public Function Create_CustomLabel_String(ByVal CurrIP As Integer, ByVal Axis As String) As String
        Dim ReturnString As String = ""
        If Axis = "X" Then
            For LabelIndex As Integer = 0 To InspectionPlans(CurrIP).XCustomLabels.Label.GetUpperBound(0) - 1
                ReturnString &= FS & InspectionPlans(CurrIP).XCustomLabels.Label(LabelIndex)
            Next
        Else
            For LabelIndex As Integer = 0 To InspectionPlans(CurrIP).YCustomLabels.Label.GetUpperBound(0) - 1
                ReturnString &= FS & InspectionPlans(CurrIP).YCustomLabels.Label(LabelIndex)
            Next
        End If
        Return ReturnString
    End Function

    ''' <summary>
    ''' Sends one AIZ3 command per path from 0 to Grid_Row_Max inclusive, so a row maximum of 4
    ''' sends 5 labels. It returns True if any reply was "ACK", not only if every reply was. An
    ''' error silently returns the result so far.
    ''' </summary>
    Public Function Write_Sequence_Text(ByVal CurrIP As Integer) As Boolean
        PrintTraceWithFunctionName("Start", MethodBase.GetCurrentMethod().Name)
        Dim Command As String = "AIZ3"
        Dim response As String
        Dim Sendstring As String
        Dim MSG_Seperator As String = FS
        Write_Sequence_Text = False
        response = ""
        Sendstring = ""

        On Error GoTo Error_Handler
        For PathIndex As Integer = 0 To InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max
            Sendstring = Command & FS & InspectionPlans(CurrIP).SequenceText(PathIndex).TextLabel
            response = write_com(CStr(Sendstring), "", False, False, 0, False, vbCr)
            If response = "ACK" Then Write_Sequence_Text = True
        Next
        PrintTraceWithFunctionName("End", MethodBase.GetCurrentMethod().Name)

        Exit Function
Error_Handler:

    End Function
    ''' <summary>
    ''' When the plan has sequence text, this joins labels 0 to Grid_Row_Max, each followed by FS,
    ''' so the string ends with FS. Otherwise it returns an empty string.
    ''' </summary>
    Public Function Construct_SequenceText_String(ByVal CurrIP As Integer) As String
        Construct_SequenceText_String = ""
        If InspectionPlans(CurrIP).ISP_Settings.Has_Sequence_Text Then

            For Path As Integer = 0 To InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max
                Construct_SequenceText_String &= InspectionPlans(CurrIP).SequenceText(Path).TextLabel & FS
            Next
        End If

    End Function

    ''' <summary>
    ''' The label count comes from the grid size rather than the label array. An invalid label set
    ''' contributes nothing, and each label is preceded by FS. An index beyond the array is caught,
    ''' a message is shown, and the string built so far is returned.
    ''' </summary>
    Public Function Construct_CustomLabel_String(ByVal CurrIP As Integer, ByVal Axis As String) As String
        Dim ReturnString As String = ""
        Try
            If Axis = "X" Then


                For LabelIndex As Integer = 0 To CInt(InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max - 1)
                    If InspectionPlans(CurrIP).XCustomLabels.IsValid Then
                        If (InspectionPlans(CurrIP).XCustomLabels.Label(LabelIndex)).TrimStart(" ") = "" Then
                            ReturnString &= FS & Get_ColAlpha_From_Int(LabelIndex + 1)
                        Else
                            ReturnString &= FS & InspectionPlans(CurrIP).XCustomLabels.Label(LabelIndex)
                        End If
                    End If
                Next
            Else

                ' The Y axis uses the same blank substitution as Write_CustomLabels_Text: a blank
                ' label at index 0 becomes "1".
                For LabelIndex As Integer = 0 To CInt(InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max - 1)
                    If InspectionPlans(CurrIP).YCustomLabels.IsValid Then
                        If (InspectionPlans(CurrIP).YCustomLabels.Label(LabelIndex)).TrimStart(" ") = "" Then
                            ReturnString &= FS & LabelIndex + 1
                        Else
                            ReturnString &= FS & InspectionPlans(CurrIP).YCustomLabels.Label(LabelIndex)
                        End If
                    End If
                Next
            End If
        Catch
            MsgBox(My.Resources.RS_ErrorCode & "4010 - Error Creating custom Labels")
        End Try
        Return ReturnString

    End Function


    ''' <summary>
    ''' Sends AIZ0 and discards its reply, waits 50 ms, then sends AIZ1 followed by FS and the
    ''' settings string. The result is True only on "ACK", and any error returns False with no
    ''' message.
    ''' </summary>
    Public Function Write_Inspection_Plan_Settings(ByVal CurrIP As Integer) As Boolean
        Dim Command As String = "AIZ1"
        Dim response As String
        Dim Sendstring As String
        Dim MSG_Seperator As String = FS
        Write_Inspection_Plan_Settings = False
        response = ""
        Sendstring = ""
        On Error GoTo Error_Handler
        response = write_com("AIZ0", "", False, False, 0, False, vbCr)
        System.Threading.Thread.Sleep(50)

        Sendstring = Command & MSG_Seperator & Construct_Inspection_Settings_String(CurrIP, FS, True)
        response = write_com(Sendstring, "", False, False, 0, False, vbCr)

        If response = "ACK" Then
            Write_Inspection_Plan_Settings = True

        End If
        Exit Function

Error_Handler:


    End Function

    ''' <summary>
    ''' Downloads the calibration data with AIZ8 and passes it to Read_Calibration_Line after
    ''' trimming EOT, CR and LF from both ends. An exception is shown in full in a message box.
    ''' </summary>
    Public Sub Get_Thickness_Calibrations(ByVal CurrIP As Integer)
        Dim response As String
        Dim DataFromUnit As String
        Dim Channel As Integer
        response = ""
        DataFromUnit = ""
        Channel = 0

        Try

            response = Get_AIZString_From_Unit("AIZ8", ChrW(29), "Downloading Calibrations :")
            Application.DoEvents()

            ' InStr returns 0 when "-1" is absent, so this test passes for every reply, including
            ' an empty one.
            If InStr(response, "-1", CompareMethod.Binary) >= 0 Then
                Read_Calibration_Line(CurrIP, response.Trim(EOT, vbCr, vbLf))
            End If


        Catch ex As Exception
            MsgBox("Error " & ex.ToString)
        End Try
    End Sub

End Module
