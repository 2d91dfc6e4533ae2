' Converts inspection plans held in the shared InspectionPlans array to and from
' separator-delimited text. The Construct functions walk each plan's grid of rows 0 to
' Grid_Row_Max and columns 0 to Grid_Colm_Max - 1 and emit only valid locations, each as a group
' that starts with a group separator and has its fields split by a record separator. On load, a
' whole file is read into memory and each line is passed to TranlateInpectionLines, which picks a
' reader from the line's leading identifier and fills the slot the caller chose. Readers skip
' locations outside the grid through IsInsideGrid and set the plan's Has_* flags and PlanSource as
' data is stored. An IPS header line clears those flags, so it needs to come before the data lines
' that belong to it.
Option Strict Off
Option Explicit On
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid
Imports SpreadsheetGear
Imports ZALNOTIX.Managers
Partial Public Module DataStructures
    ''' <summary>
    ''' Joins the plan's settings into one string in a fixed order: location ID, location notes,
    ''' user notes 1 to 15, the grid and alarm settings, grid size, AskNotes and GroupID, then the
    ''' save time and date. No separator comes before the first field, so field 0 is Location_ID.
    ''' Any reader of this string has to use the same field order. CurrIP must index an existing
    ''' plan.
    ''' </summary>
    Public Function Construct_Inspection_Settings_String(ByVal CurrIP As Integer, Optional ByVal SepChar As String = vbRecordSep, Optional ByVal UploadString As Boolean = False) As String
        Dim OutString As String = ""
        OutString = InspectionPlans(CurrIP).ISP_Settings.Location_ID
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.Location_Notes
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(1)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(2)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(3)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(4)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(5)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(6)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(7)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(8)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(9)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(10)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(11)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(12)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(13)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(14)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.User_Notes(15)
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.Grid_Mode
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.inc_Mode
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.Grid_Store_Mode
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.Alarm_Limit_Min
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.Alarm_Limit_Max
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.AskNotes
        OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.GroupID
        ' When UploadString is True the six time and date fields are left out, so the upload form
        ' is six fields shorter than the saved form.
        If UploadString = False Then
            OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.TimeSaved.hours
            OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.TimeSaved.minutes
            OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.TimeSaved.seconds
            OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.DateSaved.Day
            OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.DateSaved.Month
            OutString = OutString & SepChar & InspectionPlans(CurrIP).ISP_Settings.DateSaved.Year
        End If


        Return OutString
    End Function


    ''' <summary>
    ''' Each valid reading becomes one group: MeasurementSep, then x, y, thickness, the four-digit
    ''' notes text and the waveform flag, separated by FieldSep. That makes five fields, which is
    ''' the exact count Read_Readings_Line accepts. The result starts with a separator, or is empty
    ''' when no reading is valid, so readers skip element 0 after splitting. Example: x=2, y=0,
    ''' thickness 5.1, notes 1,0,12,0, flag 0 gives GS 2 RS 0 RS 5.1 RS 10C0 RS 0.
    ''' </summary>
    Private Function Construct_Measurements_String(ByVal CurrIP As Integer, Optional ByVal MeasurementSep As String = vbGroupSep, Optional ByVal FieldSep As String = vbRecordSep) As String


        Dim OutString As String = ""
        Dim GridColmMax As Integer
        Dim GridRowMax As Integer
        Dim Loc_x As Integer
        Dim Loc_Y As Integer

        GridRowMax = InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max
        GridColmMax = InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max
        ' The row loop includes Grid_Row_Max, but the column loop stops one short of
        ' Grid_Colm_Max. With Grid_Row_Max = 3 and Grid_Colm_Max = 4, rows 0 to 3 and columns 0 to
        ' 3 are visited. ThicknessReadings must reach at least those bounds.
        For Loc_Y = 0 To GridRowMax
            For Loc_x = 0 To GridColmMax - 1
                If InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).IsValid = True Then
                    OutString = OutString & MeasurementSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Reading_Loc_x
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Reading_Loc_y
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Thickness
                    OutString = OutString & FieldSep & Hex(InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).NotesLine(0))
                    ' The four note values are joined with no separator, each as one hex digit.
                    ' Read_Readings_Line takes them back one character each. For example, notes
                    ' 1,0,12,0 are written as "10C0".
                    OutString = OutString & Hex(InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).NotesLine(1))
                    OutString = OutString & Hex(InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).NotesLine(2))
                    OutString = OutString & Hex(InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).NotesLine(3))
                    ' The flag closes the group. A nonzero value is what Construct_Waveform_String
                    ' and Construct_Waveform_To_File use to pick readings that carry waveform
                    ' data.
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Waveform_TFlag


                End If
            Next
        Next


        Return OutString
    End Function

    ''' <summary>
    ''' Writes x, y and thickness for each valid previous reading. Those three fields match the
    ''' upper-bound-2 check in Read_PreviousReadings. Validity is taken from PreviousReadings
    ''' itself, not from the current readings.
    ''' </summary>
    Private Function Construct_PreviousReadings_String(ByVal CurrIP As Integer, Optional ByVal MeasurementSep As String = vbGroupSep, Optional ByVal FieldSep As String = vbRecordSep) As String


        Dim OutString As String = ""
        Dim GridColmMax As Integer
        Dim GridRowMax As Integer
        Dim Loc_x As Integer
        Dim Loc_Y As Integer

        GridRowMax = InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max
        GridColmMax = InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max
        ' When the flag is False, PreviousReadings is not read at all and the result is an empty
        ' string. Read_PreviousReadings sets the flag once it stores a value.
        If InspectionPlans(CurrIP).ISP_Settings.Has_Previous_Readings = True Then
            For Loc_Y = 0 To GridRowMax
                For Loc_x = 0 To GridColmMax - 1
                    If InspectionPlans(CurrIP).PreviousReadings(Loc_Y, Loc_x).IsValid = True Then
                        OutString = OutString & MeasurementSep & InspectionPlans(CurrIP).PreviousReadings(Loc_Y, Loc_x).Reading_Loc_x
                        OutString = OutString & FieldSep & InspectionPlans(CurrIP).PreviousReadings(Loc_Y, Loc_x).Reading_Loc_y
                        OutString = OutString & FieldSep & InspectionPlans(CurrIP).PreviousReadings(Loc_Y, Loc_x).Thickness

                    End If
                Next
            Next
        End If

        Return OutString
    End Function

    ''' <summary>
    ''' Each valid reading with a nonzero flag gives x, y, flag and then 251 pairs of max and min
    ''' values for indices 0 to 250. That is 505 fields, at indices 0 to 504. The file readers
    ''' handle flags 10 and 3 only when the upper bound is at least 502, and they take fields 3 to
    ''' 502. So only pairs 0 to 249 are read back.
    ''' </summary>
    Private Function Construct_Waveform_String(ByVal CurrIP As Integer, Optional ByVal MeasurementSep As String = vbGroupSep, Optional ByVal FieldSep As String = vbRecordSep) As String


        Dim OutString As String = ""
        Dim GridColmMax As Integer
        Dim GridRowMax As Integer
        Dim Loc_x As Integer
        Dim Loc_Y As Integer
        Dim Counter As Integer

        GridRowMax = InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max
        GridColmMax = InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max
        For Loc_Y = 0 To GridRowMax
            For Loc_x = 0 To GridColmMax - 1
                ' Comparison binds tighter than Not in Visual Basic, so this reads as Not (flag =
                ' 0): any nonzero flag qualifies. Both sides are always evaluated because And does
                ' not short-circuit.
                If InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).IsValid = True And Not InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Waveform_TFlag = 0 Then
                    OutString = OutString & MeasurementSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Reading_Loc_x
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Reading_Loc_y
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Waveform_TFlag
                    For Counter = 0 To 250
                        OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).WaveFormdataMax(Counter)
                        OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).WaveformdataMin(Counter)
                    Next

                End If
            Next
        Next
        Return OutString
    End Function
    ''' <summary>
    ''' Uses the same group layout as Construct_Waveform_String, but writes each reading to the open
    ''' file number FileStream as soon as it is built and then clears the buffer. Only one reading's
    ''' text is held at a time. The first group carries the IPW prefix, so the written line starts
    ''' with the identifier TranlateInpectionLines dispatches on. FileStream must already be open
    ''' for output.
    ''' </summary>
    Private Function Construct_Waveform_To_File(ByVal CurrIP As Integer, ByVal FileStream As Integer, Optional ByVal MeasurementSep As String = vbGroupSep, Optional ByVal FieldSep As String = vbRecordSep) As String
        Dim OutString As String = "IPW"
        Dim GridColmMax As Integer
        Dim GridRowMax As Integer
        Dim Loc_x As Integer
        Dim Loc_Y As Integer
        Dim Counter As Integer

        GridRowMax = InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max
        GridColmMax = InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max
        For Loc_Y = 0 To GridRowMax
            For Loc_x = 0 To GridColmMax - 1
                If InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).IsValid = True And Not InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Waveform_TFlag = 0 Then
                    OutString = OutString & MeasurementSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Reading_Loc_x
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Reading_Loc_y
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Waveform_TFlag
                    For Counter = 0 To 250
                        OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).WaveFormdataMax(Counter)
                        OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).WaveformdataMin(Counter)
                    Next
                    ' Print adds no line ending, so all groups for the plan join into one text
                    ' line. The vbCrLf after the loop closes that line.
                    Print(FileStream, OutString)
                    OutString = ""

                End If
            Next
        Next
        ' When no reading has waveform data, only this line break is written and the IPW prefix
        ' never reaches the file.
        Print(FileStream, vbCrLf)
        ' Returns an empty string once at least one reading has been written, or IPW when none
        ' were.
        Return OutString
    End Function

    ''' <summary>
    ''' Writes x and y and then 35 calibration values for each location whose thickness reading is
    ''' valid, giving 37 fields per group. Validity is read from ThicknessReadings. Calibration is
    ''' indexed with the same row and column, so it must be at least as large as the visited grid.
    ''' </summary>
    Private Function Construct_Calibration_String(ByVal CurrIP As Integer, Optional ByVal MeasurementSep As String = vbGroupSep, Optional ByVal FieldSep As String = vbRecordSep) As String


        Dim OutString As String = ""
        Dim GridColmMax As Integer
        Dim GridRowMax As Integer
        Dim Loc_x As Integer
        Dim Loc_Y As Integer

        GridRowMax = InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max
        GridColmMax = InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max
        For Loc_Y = 0 To GridRowMax
            For Loc_x = 0 To (GridColmMax - 1)
                If InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).IsValid = True Then
                    OutString = OutString & MeasurementSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Reading_Loc_x
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).ThicknessReadings(Loc_Y, Loc_x).Reading_Loc_y
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Velocity
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Range
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Delay
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Probe_Zero
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).System_Gain
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).T_Comp_State
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).T_Comp_K
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Cal_temp
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Mat_temp
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Frequency
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).TransmitSet.tx_Mode
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).TransmitSet.rect_mode
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).TransmitSet.units
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).TransmitSet.damping
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).TransmitSet.trigger
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).TCG_mode
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).AGC_mode
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).BScanMode
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).BScan_Width
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).BScan_Speed
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).MeasurementMode
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).G1_State
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).G2_State
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).G1_Start
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).G2_Start
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).G1_Width
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).G2_Width
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).G1_Level
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).G2_Level
                    ' Time and date follow the same hours, minutes, seconds, day, month, year
                    ' order as the settings string.
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Time_Taken.hours
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Time_Taken.minutes
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Time_Taken.seconds
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Date_Taken.Day
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Date_Taken.Month
                    OutString = OutString & FieldSep & InspectionPlans(CurrIP).Calibration(Loc_Y, Loc_x).Date_Taken.Year

                End If
            Next
        Next

        Return OutString
    End Function

    ''' <summary>
    ''' Loads a file that can hold several plans. A line whose first record-separated field is
    ''' exactly IP claims a new slot and resets its settings. Every other line is parsed into the
    ''' slot claimed most recently. Field 0 of a header line is IPS, not IP, so header lines do not
    ''' start a new plan. Example: the lines IP, IPS, IPR, IP, IPS fill two slots.
    ''' </summary>
    Public Function OpenInspectionCollection_from_File(ByRef Filepath As String) As Boolean
        Dim DataArray As New System.Collections.Generic.List(Of String)
        Dim Linecount As Integer = 0
        Dim CurrLine As Integer = 0
        Dim CurrIP As Integer
        Dim CurrentLineArray() As String
        ' Any lines that come before the first IP marker go into this slot.
        CurrIP = GetNextFreeIPSlot() ' Returns the number of the next free inspection plan space
        ' The whole file is read before parsing, so the reader is closed before any plan changes.
        ' A missing file throws here, and nothing in this function catches it.
        Using fsys As New System.IO.StreamReader(Filepath)
            While fsys.EndOfStream = False
                DataArray.Add(fsys.ReadLine())
                Linecount += 1
            End While

        End Using
        ' Linecount equals DataArray.Count, so each line is visited once in file order. Order
        ' matters because each line updates whichever slot the last marker chose.
        While CurrLine <> Linecount
            CurrentLineArray = Split(DataArray(CurrLine), vbRecordSep)
            If CurrentLineArray(0) = "IP" Then
                CurrIP = GetNextFreeIPSlot() ' Returns the number of the next free inspection plan space
                ReInitialise_InspectionPlan_Settings(CurrIP)
            Else
                TranlateInpectionLines(CurrIP, DataArray(CurrLine))
            End If
            CurrLine += 1
        End While
    End Function

    ''' <summary>
    ''' Puts every line of the file into the caller's slot CurrIP, with no slot switching. An IP
    ''' marker line reaches TranlateInpectionLines, matches no Case there, and is ignored.
    ''' </summary>
    Public Function OpenInspectionPlan_from_file(ByVal CurrIP As Integer, ByRef Filepath As String) As Boolean
        Dim DataArray As New System.Collections.Generic.List(Of String)
        Dim Linecount As Integer = 0
        Dim CurrLine As Integer = 0


        Using fsys As New System.IO.StreamReader(Filepath)
            While fsys.EndOfStream = False
                DataArray.Add(fsys.ReadLine())
                Linecount += 1
            End While
        End Using


        While CurrLine <> Linecount
            TranlateInpectionLines(CurrIP, DataArray(CurrLine))
            CurrLine += 1
        End While
    End Function

    Public Function TranlateInpectionLines(ByVal CurrIP As Integer, ByRef DataLine As String) As Boolean
        'Always have to assume that the Plan does not pre-exist in theplans array 
        ' This plan could be a full plan the a blank plan from a file 
        'Or it could be the same plan but updated with measurement.
        'It will arrive here as 2 to 4 lines starting with IPS, ['IPM'] , IPR, If it is IPS then it is a header line 
        'call read_Inspection_Plan_Line
        Dim Readinglocx As Integer
        Dim ReadinglocY As Integer
        Readinglocx = 0
        If DataLine = "" Then Return False
        Dim CurrLine() As String
        ' When the line has no group separator, it is split on record separators. Otherwise
        ' element 0 is everything before the first group separator. So on a line that contains any
        ' group separator, the identifier must be followed directly by one. Example: IPR GS 2 RS 0
        ' gives IPR, and IPS RS loc gives IPS.
        If Split(DataLine, vbGroupSep).GetUpperBound(0) = 0 Then
            CurrLine = Split(DataLine, vbRecordSep)
        Else
            CurrLine = Split(DataLine, vbGroupSep)

        End If
        Dim Identifier As String
        Identifier = CurrLine(0) 'Gets the Identifier 
        Select Case Identifier
            Case "IPS" 'Header line
                ' These flags are cleared before the header is parsed so that they reflect only
                ' the data lines that follow. The readers set them back to True as values are
                ' stored. PlanSource stays 2 unless a reader later sets it to 1.
                InspectionPlans(CurrIP).PlanSource = 2 'ie from file
                InspectionPlans(CurrIP).ISP_Settings.Has_Custom_Labels = False
                InspectionPlans(CurrIP).ISP_Settings.Has_Previous_Readings = False
                InspectionPlans(CurrIP).ISP_Settings.Has_Readings_Attached = False
                InspectionPlans(CurrIP).ISP_Settings.Has_Sequence_Text = False
                ' The raw line is passed on whole. The split above was used only to find the
                ' identifier.
                Read_Inspection_Plan_Line(CurrIP, DataLine, vbRecordSep)


            Case "IPR" 'readingline

                ' True selects the reversed-hex notes decoding that matches
                ' Construct_Measurements_String.
                Read_Readings_Line(CurrIP, DataLine, True)

            Case "IPM" 'previous readings

                Read_PreviousReadings(CurrIP, DataLine)

            Case "IPT" 'Sequence_text

                ReadSequenceText(CurrIP, DataLine)

            Case "IPW" 'Waveform file format
                Read_WaveLineFromFile(CurrIP, DataLine)

            Case "IPC" 'Calibration File
                Read_Calibration_FromFile(CurrIP, DataLine)

            Case "IPX"
                ReadXCustomLine(CurrIP, DataLine)

            Case "IPY"
                ReadYCustomLine(CurrIP, DataLine)


        End Select
        ' An unknown identifier matches no Case and is ignored. True therefore only means the line
        ' was not empty.
        Return True

    End Function

    ''' <summary>
    ''' Splits on group separators and skips element 0, the identifier, by starting at 1. A group is
    ''' used only when it has exactly five fields. Coordinates are converted implicitly because
    ''' Option Strict is Off, so non-numeric text throws instead of being skipped. The result is
    ''' always True.
    ''' </summary>
    Public Function Read_Readings_Line(ByVal CurrIP As Integer, ByVal DataLine As String, Optional ByVal FromFile As Boolean = False)
        Dim CurrPassLine() As String
        Dim Passes() As String
        Dim ReadingLoc_x As Integer
        Dim ReadingLoc_y As Integer
        Dim PassPointer As Integer
        Dim HexReading As String
        Dim HexString As String

        Passes = Split(DataLine, vbGroupSep) ' represesnts the begning of the each reading

        For PassPointer = 1 To Passes.GetUpperBound(0)

            CurrPassLine = Split(Passes(PassPointer), vbRecordSep)  'should be single field in here to analyse

            If CurrPassLine.GetUpperBound(0) = 4 Then
                ReadingLoc_x = CurrPassLine(0)
                ReadingLoc_y = CurrPassLine(1)
                ' Locations outside the thickness grid are skipped silently, and nothing about
                ' them is stored.
                If Not IsInsideGrid(InspectionPlans(CurrIP).ThicknessReadings, ReadingLoc_y, ReadingLoc_x) Then Continue For

                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).Reading_Loc_x = ReadingLoc_x
                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).Reading_Loc_y = ReadingLoc_y
                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).Thickness = CurrPassLine(2)
                'If old version of file will not be hex encoded.
                If FromFile = False Then
                    ' Outside the file path, field 3 is a decimal number turned into hex, most
                    ' significant digit first. Example: 1 gives Hex 1, padded to 1000, so
                    ' NotesLine(3) becomes 1 and the other three become 0.
                    HexReading = Hex(Val(CurrPassLine(3)))
                    HexString = CStr(HexReading)
                Else
                    ' From a file, field 3 is the four note characters as
                    ' Construct_Measurements_String writes them, NotesLine(0) first, so they
                    ' are reversed into the order read below.
                    HexString = StrReverse(CurrPassLine(3))
                End If

                ' Padding on the right guarantees the four characters read below. A longer string
                ' is not cut, and only its first four characters are used.
                HexString = HexString.PadRight(4, "0")

                ' Each Val call reads one hex digit, giving 0 to 15. Traced from a file: notes
                ' 1,0,12,0 are written as 10C0 and reversed to 0C01. Chars(3) gives
                ' NotesLine(0)=1, Chars(2) gives 0, Chars(1) gives 12 and Chars(0) gives 0, which
                ' round-trips the values.
                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).NotesLine(0) = Val("&H" & HexString.Chars(3))
                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).NotesLine(1) = Val("&H" & HexString.Chars(2))
                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).NotesLine(2) = Val("&H" & HexString.Chars(1))
                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).NotesLine(3) = Val("&H" & HexString.Chars(0))
                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).Waveform_TFlag = CurrPassLine(4)
                ' These flags are set per stored reading. A line with no accepted group leaves
                ' them and PlanSource as the IPS header set them.
                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).IsValid = True
                'Set status of plan 
                InspectionPlans(CurrIP).ISP_Settings.Has_Readings_Attached = True
                InspectionPlans(CurrIP).PlanSource = 1

            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Groups must have exactly three fields: x, y and thickness. Element 0 is skipped as the
    ''' identifier.
    ''' </summary>
    Public Function Read_PreviousReadings(ByVal CurrIP As Integer, ByVal DataLine As String)
        Dim CurrPassLine() As String
        Dim Passes() As String
        Dim ReadingLoc_x As Integer
        Dim ReadingLoc_y As Integer
        Dim PassPointer As Integer

        Passes = Split(DataLine, vbGroupSep) ' represesnts the begning of the each reading
        ' ReDim without Preserve throws away any earlier previous readings for this plan, even
        ' when the line holds no groups. Bounds are rows 0 to Grid_Row_Max and columns 0 to
        ' Grid_Colm_Max, one column more than the writers visit. The grid settings must be loaded
        ' first. Example: 3 and 4 give a 4 by 5 array, so x = 5 is rejected.
        ReDim InspectionPlans(CurrIP).PreviousReadings(Val(InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max), Val(InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max))

        For PassPointer = 1 To Passes.GetUpperBound(0)

            CurrPassLine = Split(Passes(PassPointer), vbRecordSep)  'should be single record in here to analyse

            If CurrPassLine.GetUpperBound(0) = 2 Then
                ReadingLoc_x = CurrPassLine(0)
                ReadingLoc_y = CurrPassLine(1)
                If Not IsInsideGrid(InspectionPlans(CurrIP).PreviousReadings, ReadingLoc_y, ReadingLoc_x) Then Continue For

                InspectionPlans(CurrIP).PreviousReadings(ReadingLoc_y, ReadingLoc_x).Reading_Loc_x = ReadingLoc_x
                InspectionPlans(CurrIP).PreviousReadings(ReadingLoc_y, ReadingLoc_x).Reading_Loc_y = ReadingLoc_y
                InspectionPlans(CurrIP).PreviousReadings(ReadingLoc_y, ReadingLoc_x).Thickness = CurrPassLine(2)

                'Set status of plan 
                InspectionPlans(CurrIP).PreviousReadings(ReadingLoc_y, ReadingLoc_x).IsValid = True
                InspectionPlans(CurrIP).ISP_Settings.Has_Previous_Readings = True
                InspectionPlans(CurrIP).PlanSource = 1


            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Only lines containing IZ are parsed. Each group holds x, y and a flag, followed by waveform
    ''' values. Flags 10 and 3 carry 250 value pairs, flags 11 and 5 carry 250 single values, and
    ''' any other flag stores nothing. The result is always True.
    ''' </summary>
    Public Function Read_WaveLine(ByVal CurrIP As Integer, ByVal DataLine As String)
        Dim CurrPassLine() As String
        Dim Passes() As String
        Dim Termination As String
        Dim ReadingLoc_x As Integer
        Dim ReadingLoc_y As Integer
        Dim Passpointer As Integer
        Dim Indpointer As Integer
        Dim InitialPos As Integer
        Dim WaveformPointer As Integer
        Dim TFlag As Integer
        ' Chr(4) followed by a carriage return marks the end of a transfer. Groups whose first
        ' field is that mark, Chr(4) alone, empty or -1 are skipped.
        Termination = Chr(4) & vbCr
        'This is a lazy function that is subject to length of array being 75 IE 225 < Data < 275
        If InStr(DataLine, "IZ") > 0 Then ' this is a waveform from an EGT meter
            Passes = Split(DataLine, vbGroupSep) ' represesnts the begning of the each reading
            For Passpointer = 1 To Passes.GetUpperBound(0)


                CurrPassLine = Split(Passes(Passpointer), vbRecordSep)  'should be single record in here to analyse
                ' Groups with fewer than three fields are skipped before field 2 is read.
                If CurrPassLine.GetUpperBound(0) < 2 Then Continue For
                If CurrPassLine(0) <> Termination And CurrPassLine(0).Length > 0 And CurrPassLine(0) <> "-1" And CurrPassLine(0) <> Chr(4) Then
                    ReadingLoc_x = CurrPassLine(0)
                    ReadingLoc_y = CurrPassLine(1)
                    If Not IsInsideGrid(InspectionPlans(CurrIP).ThicknessReadings, ReadingLoc_y, ReadingLoc_x) Then Continue For
                    TFlag = Val(CurrPassLine(2))
                    ' AndAlso checks the length first, so groups shorter than 503 fields never
                    ' reach the loop's indexing.
                    If (TFlag = 10 Or TFlag = 3) AndAlso CurrPassLine.GetUpperBound(0) >= 502 Then
                        InitialPos = 3   ' where intial element starts
                        WaveformPointer = 0 ' sometimes reboot codes come though and the pointer will exceed documented length
                        ' Indpointer runs 3, 5, ... 501, which is 250 iterations. The last one
                        ' reads fields 501 and 502, and WaveformPointer finishes at 250, so the
                        ' arrays need at least 250 elements.
                        For Indpointer = InitialPos To 502 Step 2 'Pairs of Variabiles at a tome
                            ' Min takes the second value of the pair and Max takes the first. Each
                            ' is replaced by 201 when the other value of its pair is above 255.
                            If Val(CurrPassLine(Indpointer)) <= 255 Then
                                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).WaveformdataMin(WaveformPointer) = Val(CurrPassLine(Indpointer + 1))
                            Else
                                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).WaveformdataMin(WaveformPointer) = 201
                            End If
                            If Val(CurrPassLine(Indpointer + 1)) <= 255 Then
                                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).WaveFormdataMax(WaveformPointer) = Val(CurrPassLine(Indpointer))
                            Else
                                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).WaveFormdataMax(WaveformPointer) = 201
                            End If

                            ' Sets the progress bar on Frm_Communications to 0 on every pair, so
                            ' this parser needs that form's control to exist.
                            Frm_Communications.Pbar_Download.Value = 0

                            WaveformPointer += 1
                        Next
                    ElseIf (TFlag = 11 Or TFlag = 5) AndAlso CurrPassLine.GetUpperBound(0) >= 252 Then
                        WaveformPointer = 0
                        ' sometimes reboot codes come though and the pointer will exceed documented length
                        For Indpointer = 3 To 252
                            InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).WaveFormdataMax(WaveformPointer) = Val(CurrPassLine(Indpointer))
                            WaveformPointer += 1

                        Next
                    End If
                End If
            Next
        End If

        Return True
    End Function
    ''' <summary>
    ''' Reads the waveform line written by Construct_Waveform_To_File, using the same group layout
    ''' and 201 substitution as Read_WaveLine. The differences are that every line is parsed, Chr(4)
    ''' alone is not skipped, and flags 11 and 5 read every other field.
    ''' </summary>
    Public Function Read_WaveLineFromFile(ByVal CurrIP As Integer, ByVal DataLine As String)
        Dim CurrPassLine() As String
        Dim Passes() As String
        Dim Termination As String
        Dim ReadingLoc_x As Integer
        Dim ReadingLoc_y As Integer
        Dim Passpointer As Integer
        Dim Indpointer As Integer
        Dim InitialPos As Integer
        Dim WaveformPointer As Integer
        Dim TFlag As Integer
        Termination = Chr(4) & vbCr
        'This is a lazy function that is subject to length of array being 75 IE 225 < Data < 275
        If InStr(DataLine, "IZ") >= 0 Then ' this is a waveform from an EGT meter
            Passes = Split(DataLine, vbGroupSep) ' represesnts the begning of the each reading
            For Passpointer = 1 To Passes.GetUpperBound(0)


                CurrPassLine = Split(Passes(Passpointer), vbRecordSep)  'should be single record in here to analyse
                If CurrPassLine.GetUpperBound(0) < 2 Then Continue For
                If CurrPassLine(0) <> Termination And CurrPassLine(0).Length > 0 And CurrPassLine(0) <> "-1" Then
                    ReadingLoc_x = CurrPassLine(0)
                    ReadingLoc_y = CurrPassLine(1)
                    If Not IsInsideGrid(InspectionPlans(CurrIP).ThicknessReadings, ReadingLoc_y, ReadingLoc_x) Then Continue For
                    TFlag = Val(CurrPassLine(2))
                    ' The file writes Max then Min for each index, starting at field 3. Reading
                    ' pairs from field 3 puts field 3 into Max(0) and field 4 into Min(0), so
                    ' indices 0 to 249 round-trip.
                    If (TFlag = 10 Or TFlag = 3) AndAlso CurrPassLine.GetUpperBound(0) >= 502 Then
                        InitialPos = 3   ' where intial element starts
                        WaveformPointer = 0 ' sometimes reboot codes come though and the pointer will exceed documented length
                        For Indpointer = InitialPos To 502 Step 2 'Pairs of Variabiles at a tome
                            If Val(CurrPassLine(Indpointer)) <= 255 Then
                                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).WaveformdataMin(WaveformPointer) = Val(CurrPassLine(Indpointer + 1))
                            Else
                                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).WaveformdataMin(WaveformPointer) = 201
                            End If
                            If Val(CurrPassLine(Indpointer + 1)) <= 255 Then
                                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).WaveFormdataMax(WaveformPointer) = Val(CurrPassLine(Indpointer))
                            Else
                                InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).WaveFormdataMax(WaveformPointer) = 201
                            End If

                            Frm_Communications.Pbar_Download.Value = 0

                            WaveformPointer += 1
                        Next
                    ElseIf (TFlag = 11 Or TFlag = 5) AndAlso CurrPassLine.GetUpperBound(0) >= 501 Then
                        WaveformPointer = 0
                        ' sometimes reboot codes come though and the pointer will exceed documented length
                        For Indpointer = 3 To 502 Step 2
                            InspectionPlans(CurrIP).ThicknessReadings(ReadingLoc_y, ReadingLoc_x).WaveFormdataMax(WaveformPointer) = Val(CurrPassLine(Indpointer))
                            WaveformPointer += 1
                        Next
                    End If
                End If
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reports whether a (row, column) pair lies inside a two-dimensional array and is False for
    ''' Nothing. Only dimensions 0 and 1 are checked, so Grid must have two dimensions. Example:
    ''' with upper bounds (3, 4), y=3 and x=4 is True, while y=4 and x=0 or any negative index is
    ''' False.
    ''' </summary>
    Private Function IsInsideGrid(ByVal Grid As Array, ByVal Loc_y As Integer, ByVal Loc_x As Integer) As Boolean
        Return Grid IsNot Nothing AndAlso Loc_y >= 0 AndAlso Loc_x >= 0 AndAlso Loc_y <= Grid.GetUpperBound(0) AndAlso Loc_x <= Grid.GetUpperBound(1)
    End Function

End Module
