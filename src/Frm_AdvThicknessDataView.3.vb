' Shows one thickness reading at a time and colours the grid of readings for the selected
' inspection plan. A clicked position goes to Display_WaveData, which uses the reading's waveform
' flag to choose the A-scan, B-scan or calibration panel. Each panel fills its text boxes from the
' position's T_Thickness_Calibration, and DisplayNotes then adds the reading's notes.
' ChangeViewType picks one of three colour modes, sets its legend and refills the grid through
' Populate_Grid. In mode 2, the shared RangeUpperLimit boundaries and RangeColourMap colours
' decide each cell's colour; Btn_AutoRange_Click sets them evenly and the range boxes edit them
' one at a time. Generate_Sample_Data fills Current_Inspection_Plan with random readings and fixed
' note texts.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports C1.Win.C1FlexGrid
Imports System.Math
Partial Public Class Frm_AdvThicknessDataView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the calibration of a reading that carries no waveform. It hides both picture viewports
    ''' and the scan details, shows the calibration group, and copies each calibration field into
    ''' its Txt_Cal or gate box. It has its own set of boxes, separate from the Txt_Sc boxes used by
    ''' the two scan panels.
    ''' </summary>
    Private Sub Display_CalData(ByVal CurrentCalibration As DataStructures.T_Thickness_Calibration, ByVal thickness As Double)

        Pic_BScanViewPort.Visible = False
        Pic_AlogViewPort.Visible = False
        Grp_Calibration.Visible = True
        Grp_ScanDetails.Visible = False

        ' Thickness is a Double, so assigning it to Text uses VB's implicit string conversion,
        ' which follows the current culture; only the no-measurement value 100000 becomes dashes.
        If thickness <> 100000 Then
            Txt_Cal_Thickness.Text = thickness
        Else
            Txt_Cal_Thickness.Text = "-------"
        End If

        Txt_Cal_Velocity.Text = CurrentCalibration.Velocity
        Txt_Cal_Range.Text = CurrentCalibration.Range
        Txt_Cal_Delay.Text = CurrentCalibration.Delay
        Txt_Cal_ProbeZ.Text = CurrentCalibration.Probe_Zero
        Txt_Cal_Gain.Text = CurrentCalibration.System_Gain

        ' Frequency and temperature-compensation state are passed through Frequencystruct and
        ' StateMode rather than shown as raw numbers; the gates below go through GateState the
        ' same way.
        Txt_Cal_Frequency.Text = Frequencystruct(CurrentCalibration.Frequency)
        Txt_Cal_TComp.Text = StateMode(CurrentCalibration.T_Comp_State)
        ' A state of 1 or more counts as on, and only then are the K factor and both temperatures
        ' written; a state of 0 or below shows dashes instead, so old values from a previous
        ' reading never remain.
        If CurrentCalibration.T_Comp_State >= 1 Then
            Txt_Cal_KFact.Text = CurrentCalibration.T_Comp_K
            Txt_Cal_MatC.Text = CurrentCalibration.Mat_temp
            Txt_Cal_CalC.Text = CurrentCalibration.Cal_temp

        Else
            Txt_Cal_KFact.Text = "--"
            Txt_Cal_MatC.Text = "--"
            Txt_Cal_CalC.Text = "--"

        End If


        ' Each gate follows the same rule as temperature compensation: its mode is always shown,
        ' while start, width and level appear only when its state is 1 or more. The width goes
        ' into the box named Stop.
        Txt_G1_Mode.Text = GateState(CurrentCalibration.G1_State)
        If CurrentCalibration.G1_State >= 1 Then
            Txt_G1_Start.Text = CurrentCalibration.G1_Start
            Txt_G1_Stop.Text = CurrentCalibration.G1_Width
            Txt_G1_level.Text = CurrentCalibration.G1_Level
        Else
            Txt_G1_Start.Text = "--"
            Txt_G1_Stop.Text = "--"
            Txt_G1_level.Text = "--"
        End If
        Txt_G2_Mode.Text = GateState(CurrentCalibration.G2_State)
        If CurrentCalibration.G2_State >= 1 Then
            Txt_G2_Start.Text = CurrentCalibration.G2_Start
            txt_G2_Stop.Text = CurrentCalibration.G2_Width
            Txt_G2_Level.Text = CurrentCalibration.G2_Level
        Else
            Txt_G2_Start.Text = "--"
            txt_G2_Stop.Text = "--"
            Txt_G2_Level.Text = "--"
        End If

    End Sub

    ''' <summary>
    ''' Turns the four note indices stored on reading Row, Column into texts from the plan's
    ''' User_Notes. Each text is written to both the calibration panel and the scan panel, so
    ''' whichever panel is visible shows it. The indices are read in reverse: NotesLine(3) fills
    ''' Note1 and NotesLine(0) fills Note4.
    ''' </summary>
    Public Sub DisplayNotes(ByVal Settings As DataStructures.T_Inspection_Plan, ByVal Row As Integer, ByVal Column As Integer)

        ' Only an index that Val reads as above 0 is looked up, so User_Notes(0) never appears
        ' here. Example: NotesLine(3) = "4" shows User_Notes(4), which sample data sets to "Notes
        ' 5"; "0" or an empty entry shows dashes.
        If Val(Settings.ThicknessReadings(Row, Column).NotesLine(3)) > 0 Then
            Txt_Note1.Text = Settings.ISP_Settings.User_Notes(Settings.ThicknessReadings(Row, Column).NotesLine(3))
            Txt_Sc_Notes1.Text = Settings.ISP_Settings.User_Notes(Settings.ThicknessReadings(Row, Column).NotesLine(3))
        Else
            Txt_Note1.Text = "--"
            Txt_Sc_Notes1.Text = "--"
        End If

        If Val(Settings.ThicknessReadings(Row, Column).NotesLine(2)) > 0 Then
            Txt_Note2.Text = Settings.ISP_Settings.User_Notes(Settings.ThicknessReadings(Row, Column).NotesLine(2))
            Txt_Sc_Notes2.Text = Settings.ISP_Settings.User_Notes(Settings.ThicknessReadings(Row, Column).NotesLine(2))
        Else
            Txt_Note2.Text = "--"
            Txt_Sc_Notes2.Text = "--"
        End If

        If Val(Settings.ThicknessReadings(Row, Column).NotesLine(1)) > 0 Then
            Txt_Note3.Text = Settings.ISP_Settings.User_Notes(Settings.ThicknessReadings(Row, Column).NotesLine(1))
            Txt_Sc_Notes3.Text = Settings.ISP_Settings.User_Notes(Settings.ThicknessReadings(Row, Column).NotesLine(1))
        Else
            Txt_Note3.Text = "--"
            Txt_Sc_Notes3.Text = "--"
        End If

        If Val(Settings.ThicknessReadings(Row, Column).NotesLine(0)) > 0 Then
            Txt_Note4.Text = Settings.ISP_Settings.User_Notes(Settings.ThicknessReadings(Row, Column).NotesLine(0))
            Txt_Sc_Notes4.Text = Settings.ISP_Settings.User_Notes(Settings.ThicknessReadings(Row, Column).NotesLine(0))
        Else
            Txt_Note4.Text = "--"
            Txt_Sc_Notes4.Text = "--"
        End If

    End Sub

    ''' <summary>
    ''' Shows an A-scan reading. It first calls Clear_Current_BScanWaveArray, then fills the Txt_Sc
    ''' scan-detail boxes exactly as Display_BScan_Data does, hands the waveform and gate settings
    ''' to Graphical_Display, and finally shows the A-scan viewport in place of the B-scan one and
    ''' the calibration group.
    ''' </summary>
    Private Sub Display_Alog_Data(ByVal WaveformArray() As Double, ByVal CurrentCalibration As DataStructures.T_Thickness_Calibration, ByVal thickness As Double)

        Graphical_Display.Clear_Current_BScanWaveArray()

        Grp_ScanDetails.Visible = True
        Grp_Calibration.Visible = False

        If thickness <> 100000 Then
            Txt_Thickness.Text = thickness
        Else
            Txt_Thickness.Text = "-------"
        End If

        Txt_Sc_Velocity.Text = CurrentCalibration.Velocity
        Txt_Sc_Range.Text = CurrentCalibration.Range
        Txt_Sc_Delay.Text = CurrentCalibration.Delay
        Txt_Sc_ProbeZ.Text = CurrentCalibration.Probe_Zero
        Txt_Sc_Gain.Text = CurrentCalibration.System_Gain

        Txt_Sc_Frequency.Text = Frequencystruct(CurrentCalibration.Frequency)
        Txt_Sc_TComp.Text = StateMode(CurrentCalibration.T_Comp_State)
        If CurrentCalibration.T_Comp_State >= 1 Then
            Txt_Sc_KFact.Text = CurrentCalibration.T_Comp_K
            Txt_Sc_MatC.Text = CurrentCalibration.Mat_temp
            Txt_Sc_CalC.Text = CurrentCalibration.Cal_temp

        Else
            Txt_Sc_KFact.Text = "--"
            Txt_Sc_MatC.Text = "--"
            Txt_Sc_CalC.Text = "--"

        End If
        Txt_ScG1_Mode.Text = GateState(CurrentCalibration.G1_State)
        If CurrentCalibration.G1_State >= 1 Then
            Txt_ScG1_Start.Text = CurrentCalibration.G1_Start
            Txt_ScG1_Stop.Text = CurrentCalibration.G1_Width
            Txt_ScG1_level.Text = CurrentCalibration.G1_Level
        Else
            Txt_ScG1_Start.Text = "--"
            Txt_ScG1_Stop.Text = "--"
            Txt_ScG1_level.Text = "--"
        End If
        Txt_ScG2_Mode.Text = GateState(CurrentCalibration.G2_State)
        If CurrentCalibration.G2_State >= 1 Then
            Txt_ScG2_Start.Text = CurrentCalibration.G2_Start
            txt_ScG2_Stop.Text = CurrentCalibration.G2_Width
            Txt_ScG2_Level.Text = CurrentCalibration.G2_Level
        Else
            Txt_ScG2_Start.Text = "--"
            txt_ScG2_Stop.Text = "--"
            Txt_ScG2_Level.Text = "--"
        End If

        ' The waveform and gates are handed over before Pic_AlogViewPort.Refresh below, because
        ' Refresh forces the repaint that displays them.
        Graphical_Display.Set_Current_AScanWaveArray(WaveformArray)
        Graphical_Display.Set_Gates_State(CurrentCalibration)

        ' The B-scan viewport is put at the same top position used in Display_BScan_Data before it
        ' is hidden, so switching back needs no further layout.
        Pic_BScanViewPort.Top = 3
        Pic_AlogViewPort.Refresh()
        Pic_BScanViewPort.Visible = False
        Pic_AlogViewPort.Visible = True
        Grp_Calibration.Visible = False
    End Sub

    ''' <summary>
    ''' The B-scan counterpart of Display_Alog_Data. It clears the A-scan array, fills the same
    ''' Txt_Sc boxes, and passes the waveform together with a numeric range to Graphical_Display. No
    ''' gate state is sent here. The viewport it shows paints through Pic_BScanViewPort_Paint and
    ''' GD_DrawTMBScanGrid.
    ''' </summary>
    Private Sub Display_BScan_Data(ByVal WaveformArray() As Double, ByVal Range As Double, ByVal CurrentCalibration As DataStructures.T_Thickness_Calibration, ByVal thickness As Double)

        Graphical_Display.Clear_Current_AScanWaveArray()

        Grp_ScanDetails.Visible = True
        Grp_Calibration.Visible = False

        If thickness <> 100000 Then
            Txt_Thickness.Text = thickness
        Else
            Txt_Thickness.Text = "-------"
        End If

        Txt_Sc_Velocity.Text = CurrentCalibration.Velocity
        Txt_Sc_Range.Text = CurrentCalibration.Range
        Txt_Sc_Delay.Text = CurrentCalibration.Delay
        Txt_Sc_ProbeZ.Text = CurrentCalibration.Probe_Zero
        Txt_Sc_Gain.Text = CurrentCalibration.System_Gain

        Txt_Sc_Frequency.Text = Frequencystruct(CurrentCalibration.Frequency)
        Txt_Sc_TComp.Text = StateMode(CurrentCalibration.T_Comp_State)
        If CurrentCalibration.T_Comp_State >= 1 Then
            Txt_Sc_KFact.Text = CurrentCalibration.T_Comp_K
            Txt_Sc_MatC.Text = CurrentCalibration.Mat_temp
            Txt_Sc_CalC.Text = CurrentCalibration.Cal_temp

        Else
            Txt_Sc_KFact.Text = "--"
            Txt_Sc_MatC.Text = "--"
            Txt_Sc_CalC.Text = "--"

        End If
        Txt_ScG1_Mode.Text = GateState(CurrentCalibration.G1_State)
        If CurrentCalibration.G1_State >= 1 Then
            Txt_ScG1_Start.Text = CurrentCalibration.G1_Start
            Txt_ScG1_Stop.Text = CurrentCalibration.G1_Width
            Txt_ScG1_level.Text = CurrentCalibration.G1_Level
        Else
            Txt_ScG1_Start.Text = "--"
            Txt_ScG1_Stop.Text = "--"
            Txt_ScG1_level.Text = "--"
        End If
        Txt_ScG2_Mode.Text = GateState(CurrentCalibration.G2_State)
        If CurrentCalibration.G2_State >= 1 Then
            Txt_ScG2_Start.Text = CurrentCalibration.G2_Start
            txt_ScG2_Stop.Text = CurrentCalibration.G2_Width
            Txt_ScG2_Level.Text = CurrentCalibration.G2_Level
        Else
            Txt_ScG2_Start.Text = "--"
            txt_ScG2_Stop.Text = "--"
            Txt_ScG2_Level.Text = "--"
        End If

        Grp_ScanDetails.Visible = True

        ' Display_WaveData supplies Range as Val of the calibration's Range, so a non-numeric
        ' range arrives here as 0.
        Graphical_Display.Set_Current_BScanWaveArray(WaveformArray, Range)

        ' The viewport is refreshed and then shown; making a hidden control visible also makes it
        ' paint, and that paint runs through Pic_BScanViewPort_Paint.
        Pic_BScanViewPort.Refresh()
        Pic_BScanViewPort.Top = 3
        Pic_BScanViewPort.Visible = True
        Pic_AlogViewPort.Visible = False
        Grp_Calibration.Visible = False

    End Sub

    ''' <summary>
    ''' Replaces Current_Inspection_Plan with generated content. It resets the plan, marks it valid,
    ''' and sizes its grid to MaxRows by MaxColms with a random upper alarm limit and fifteen fixed
    ''' note texts. It then calls Random_Populate_Reading once for each grid position.
    ''' </summary>
    Private Sub Generate_Sample_Data()
        Dim Row As Integer
        Dim Colm As Integer

        ' The reset comes first, so nothing from the previous plan survives apart from what is set
        ' below.
        Call ReInitialise_InspectionPlan_Settings(0)
        Current_Inspection_Plan.IsValid = True

        Current_Inspection_Plan.ISP_Settings.Location_ID = "Sample Data"
        Current_Inspection_Plan.ISP_Settings.Location_Notes = "Randomly Generated Data"
        Current_Inspection_Plan.ISP_Settings.Grid_Mode = 1
        Current_Inspection_Plan.ISP_Settings.Grid_Row_Max = MaxRows
        Current_Inspection_Plan.ISP_Settings.Grid_Colm_Max = MaxColms
        ' ReInitialise_Reading is called only after both grid maxima are assigned, because it
        ' takes them as its size arguments.
        Call ReInitialise_Reading(Current_Inspection_Plan.ISP_Settings.Grid_Row_Max, Current_Inspection_Plan.ISP_Settings.Grid_Colm_Max, 0)
        ' The lower alarm limit is fixed at 0, so in view type 1 a generated reading is coloured
        ' below-minimum only if its thickness is negative.
        Current_Inspection_Plan.ISP_Settings.Alarm_Limit_Max = Utils.RandomNumber(255, 0)
        Current_Inspection_Plan.ISP_Settings.Alarm_Limit_Min = 0
        ' Indices 0 to 14 receive texts; DisplayNotes can show only indices 1 and above.
        Current_Inspection_Plan.ISP_Settings.User_Notes(0) = "Notes 1"
        Current_Inspection_Plan.ISP_Settings.User_Notes(1) = "Notes 2"
        Current_Inspection_Plan.ISP_Settings.User_Notes(2) = "Notes 3"
        Current_Inspection_Plan.ISP_Settings.User_Notes(3) = "Notes 4"
        Current_Inspection_Plan.ISP_Settings.User_Notes(4) = "Notes 5"
        Current_Inspection_Plan.ISP_Settings.User_Notes(5) = "Notes 6"
        Current_Inspection_Plan.ISP_Settings.User_Notes(6) = "Notes 7"
        Current_Inspection_Plan.ISP_Settings.User_Notes(7) = "Notes 8"
        Current_Inspection_Plan.ISP_Settings.User_Notes(8) = "Notes 9"
        Current_Inspection_Plan.ISP_Settings.User_Notes(9) = "Notes 10"
        Current_Inspection_Plan.ISP_Settings.User_Notes(10) = "Notes 11"
        Current_Inspection_Plan.ISP_Settings.User_Notes(11) = "Notes 12"
        Current_Inspection_Plan.ISP_Settings.User_Notes(12) = "Notes 13"
        Current_Inspection_Plan.ISP_Settings.User_Notes(13) = "Notes 14"
        Current_Inspection_Plan.ISP_Settings.User_Notes(14) = "Notes 15"

        ' Every position from 0 up to and including each maximum gets a reading.
        For Row = 0 To Current_Inspection_Plan.ISP_Settings.Grid_Row_Max
            For Colm = 0 To Current_Inspection_Plan.ISP_Settings.Grid_Colm_Max
                Call Random_Populate_Reading(Row, Colm)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Generation must finish before Display_Thickness_Readings runs, because the plan is rebuilt
    ''' in place.
    ''' </summary>
    Private Sub Btn_RandomData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Generate_Sample_Data()
        Display_Thickness_Readings()

    End Sub

    Private Sub Pic_AlogViewPort_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pic_AlogViewPort.DoubleClick

        Dim X As Integer
        Dim y As Integer

        X = Pic_AlogViewPort.Size.Width
        y = Pic_AlogViewPort.Size.Height

        If Pic_AlogViewPort.Location.X = AlogPicLocation_Normal Then

        End If

    End Sub

    ''' <summary>
    ''' Every repaint of the B-scan viewport is handed to Graphical_Display.GD_DrawTMBScanGrid with
    ''' the same sender and paint arguments.
    ''' </summary>
    Private Sub Pic_BScanViewPort_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic_BScanViewPort.Paint
        Call Graphical_Display.GD_DrawTMBScanGrid(sender, e)

    End Sub

    ''' <summary>
    ''' Switches the grid's colour mode. It stores Index in CurrentViewType, sets up the legend and
    ''' layout for that mode, and refills the grid for Current_IP. Modes 0 and 1 show three legend
    ''' swatches beside a grid 517 wide; mode 2 hides them, narrows the grid to 360 and shows the
    ''' range-check group. Any other index leaves the layout unchanged, and Populate_Grid then
    ''' colours no cells.
    ''' </summary>
    Public Sub ChangeViewType(ByVal Index As Integer)

        CurrentViewType = Index
        If Index = 0 Then
            GrdView_Thicknesses.Width = 517
            Pic_ThickLegend1.BackColor = Color.LightCyan
            Pic_ThickLegend2.BackColor = Color.LightGreen
            Pic_ThickLegend3.BackColor = Color.LightSteelBlue
            Pic_ThickLegend1.Visible = True
            Pic_ThickLegend2.Visible = True
            Pic_ThickLegend3.Visible = True
            Lbl_ThinknessLegand1.Visible = True
            Lbl_ThickLegand2.Visible = True
            Lbl_ThickLegand3.Visible = True
            Lbl_ThinknessLegand1.Text = "Thickness with AScan"
            Lbl_ThickLegand2.Text = "Thickness with BScan"
            Lbl_ThickLegand3.Text = "Thickness with Calibration"
            Grp_RangeCheck.Visible = False
        ElseIf Index = 1 Then
            GrdView_Thicknesses.Width = 517
            Grp_RangeCheck.Visible = False
            Pic_ThickLegend1.BackColor = Color.LightBlue
            Pic_ThickLegend2.BackColor = Color.LightGreen
            Pic_ThickLegend3.BackColor = Color.LightGoldenrodYellow
            Pic_ThickLegend1.Visible = True
            Pic_ThickLegend2.Visible = True
            Pic_ThickLegend3.Visible = True
            Lbl_ThinknessLegand1.Visible = True
            Lbl_ThickLegand2.Visible = True
            Lbl_ThickLegand3.Visible = True
            ' The mode 1 labels quote the limits of InspectionPlans(Current_IP), the same plan
            ' Populate_Grid compares against. Example: limits 2 and 8 read "< Min Value (2mm)" and
            ' "> Max Value (8mm)".
            Lbl_ThinknessLegand1.Text = "< Min Value (" & InspectionPlans(Current_IP).ISP_Settings.Alarm_Limit_Min & "mm)"
            Lbl_ThickLegand2.Text = "Reading Between Limits"
            Lbl_ThickLegand3.Text = "> Max Value (" & InspectionPlans(Current_IP).ISP_Settings.Alarm_Limit_Max & "mm)"
        ElseIf Index = 2 Then
            Grp_RangeCheck.Visible = True
            Pic_ThickLegend1.Visible = False
            Pic_ThickLegend2.Visible = False
            Pic_ThickLegend3.Visible = False
            Lbl_ThinknessLegand1.Visible = False
            Lbl_ThickLegand2.Visible = False
            Lbl_ThickLegand3.Visible = False
            GrdView_Thicknesses.Width = 360
            ' The range group sits 10 pixels to the right of the narrowed grid; for example, a
            ' grid Left of 12 places it at 12 + 360 + 10 = 382.
            Grp_RangeCheck.Left = GrdView_Thicknesses.Left + GrdView_Thicknesses.Width + 10
        End If
        GrdView_Thicknesses.Refresh()
        Call Populate_Grid(Current_IP, Index)

    End Sub

    Private Sub CMB_GridViewColourMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_GridViewColourMode.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Splits the span between the typed min and max into ten equal bands and writes their eleven
    ''' boundaries to RangeUpperLimit. It then relabels the range boxes and recolours the grid in
    ''' mode 2. It stops with a message, changing nothing, if either value is not numeric or the min
    ''' is above the max.
    ''' </summary>
    Private Sub Btn_AutoRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AutoRange.Click

        Dim LowerLimit As Double = 0
        Dim UpperLimit As Double = 0
        Dim Range As Integer = 10
        Dim RangeStep As Double = 0
        Dim RangeDelta As Double = 0
        Dim Index As Integer

        ' DisplayRangeLabels writes these boxes as "> max" and "< min". The prefix and spaces are
        ' trimmed first, so pressing the button again reuses the values on display.
        Txt_RangeboxMax.Text = Txt_RangeboxMax.Text.TrimStart(">"c, " "c)
        Txt_RangeboxMin.Text = Txt_RangeboxMin.Text.TrimStart("<"c, " "c)
        If Utils.IsNumeric(Txt_RangeboxMax.Text) = False Then
            MsgBox("Max Value entered is not Numeric - Please Check Value", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        UpperLimit = CDbl(Txt_RangeboxMax.Text)
        If Utils.IsNumeric(Txt_RangeboxMin.Text) = False Then
            MsgBox("Min Value entered is not Numeric - Please Check Value", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        LowerLimit = CDbl(Txt_RangeboxMin.Text)
        ' Equal limits are allowed and give a zero step and eleven equal boundaries, so every
        ' reading within the range falls in band 0.
        If LowerLimit > UpperLimit Then
            MsgBox("Min / Max Range Not Valid - Please Check Values", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Example: min 2 and max 7 give a step of 0.5, so the boundaries are 2, 2.5, 3 and so on
        ' up to 7.
        RangeDelta = UpperLimit - LowerLimit
        RangeStep = RangeDelta / Range

        ' Index runs to Range inclusive, so both ends are written and RangeUpperLimit(10) comes
        ' out as LowerLimit plus ten steps, which equals UpperLimit apart from rounding.
        For Index = 0 To Range
            RangeUpperLimit(Index) = LowerLimit + (RangeStep * Index)
        Next

        DisplayRangeLabels()

        Call Populate_Grid(Current_IP, 2)

    End Sub

    ''' <summary>
    ''' Writes each band's "low - high" text, built from two adjacent boundaries, into Txt_Rangebox1
    ''' to Txt_Rangebox10 with that band's colour. Box n shows band n - 1, so it uses
    ''' RangeColourMap(n - 1). The outer boxes get the same fixed Blue and Yellow that Populate_Grid
    ''' uses outside the range.
    ''' </summary>
    Private Sub DisplayRangeLabels()

        Me.Txt_Rangebox1.Text = CStr(RangeUpperLimit(0)) & " - " & CStr(RangeUpperLimit(1))
        Me.Txt_Rangebox1.BackColor = RangeColourMap(0)
        Me.Txt_Rangebox2.Text = CStr(RangeUpperLimit(1)) & " - " & CStr(RangeUpperLimit(2))
        Me.Txt_Rangebox2.BackColor = RangeColourMap(1)
        Me.Txt_Rangebox3.Text = CStr(RangeUpperLimit(2)) & " - " & CStr(RangeUpperLimit(3))
        Me.Txt_Rangebox3.BackColor = RangeColourMap(2)
        Me.Txt_Rangebox4.Text = CStr(RangeUpperLimit(3)) & " - " & CStr(RangeUpperLimit(4))
        Me.Txt_Rangebox4.BackColor = RangeColourMap(3)
        Me.Txt_Rangebox5.Text = CStr(RangeUpperLimit(4)) & " - " & CStr(RangeUpperLimit(5))
        Me.Txt_Rangebox5.BackColor = RangeColourMap(4)
        Me.Txt_Rangebox6.Text = CStr(RangeUpperLimit(5)) & " - " & CStr(RangeUpperLimit(6))
        Me.Txt_Rangebox6.BackColor = RangeColourMap(5)
        Me.Txt_Rangebox7.Text = CStr(RangeUpperLimit(6)) & " - " & CStr(RangeUpperLimit(7))
        Me.Txt_Rangebox7.BackColor = RangeColourMap(6)
        Me.Txt_Rangebox8.Text = CStr(RangeUpperLimit(7)) & " - " & CStr(RangeUpperLimit(8))
        Me.Txt_Rangebox8.BackColor = RangeColourMap(7)
        Me.Txt_Rangebox9.Text = CStr(RangeUpperLimit(8)) & " - " & CStr(RangeUpperLimit(9))
        Me.Txt_Rangebox9.BackColor = RangeColourMap(8)
        Me.Txt_Rangebox10.Text = CStr(RangeUpperLimit(9)) & " - " & CStr(RangeUpperLimit(10))
        Me.Txt_Rangebox10.BackColor = RangeColourMap(9)
        Me.Txt_RangeboxMax.Text = "> " & CStr(RangeUpperLimit(10))
        Me.Txt_RangeboxMax.BackColor = System.Drawing.Color.Blue
        Me.Txt_RangeboxMin.Text = "< " & CStr(RangeUpperLimit(0))
        Me.Txt_RangeboxMin.BackColor = System.Drawing.Color.Yellow

    End Sub

    ''' <summary>
    ''' Enter finishes an edit that starts with a left click on the box, which replaces the band
    ''' text with the result of extract_UpperLimit.
    ''' </summary>
    Private Sub Txt_Rangebox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Rangebox1.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter commits the typed value as the new top of band 1, but only if it is lower than
            ' the current top and above boundary 0, so this edit can only narrow band 1. Text that
            ' is not numeric is ignored.
            If Utils.IsNumeric(Txt_Rangebox1.Text) AndAlso (CDbl(Txt_Rangebox1.Text) < RangeUpperLimit(1)) AndAlso (CDbl(Txt_Rangebox1.Text) > RangeUpperLimit(0)) Then
                RangeUpperLimit(1) = CDbl(Txt_Rangebox1.Text)
                ' Only the two labels that show boundary 1 are rewritten. Because this redraw is
                ' inside the check, rejected input stays in the box as typed, whereas
                ' Txt_Rangebox2 redraws its labels either way.
                Txt_Rangebox1.Text = CStr(RangeUpperLimit(0)) & " - " & CStr(RangeUpperLimit(1))
                Txt_Rangebox2.Text = CStr(RangeUpperLimit(1)) & " - " & CStr(RangeUpperLimit(2))
                Populate_Grid(Current_IP, 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A left click prepares the box for editing a boundary; a right click picks a new colour for
    ''' band 0 and recolours the grid.
    ''' </summary>
    Private Sub Txt_Rangebox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox1.MouseClick
        If e.Button = MouseButtons.Left Then
            Txt_Rangebox1.Text = extract_UpperLimit(Txt_Rangebox1.Text)
        ElseIf e.Button = MouseButtons.Right Then
            If CDL_ColourPicker.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Box 1 owns RangeColourMap(0), the colour Populate_Grid uses for values from
                ' boundary 0 to boundary 1.
                RangeColourMap(0) = CDL_ColourPicker.Color
                Txt_Rangebox1.BackColor = RangeColourMap(0)
                Populate_Grid(Current_IP, 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offers the same colour choice as the right-click branch of the MouseClick handler, but on
    ''' the button press.
    ''' </summary>
    Private Sub Txt_Rangebox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox1.MouseDown
        If e.Button = MouseButtons.Right Then
            If CDL_ColourPicker.ShowDialog = Windows.Forms.DialogResult.OK Then
                RangeColourMap(0) = CDL_ColourPicker.Color
                Txt_Rangebox1.BackColor = RangeColourMap(0)
                Populate_Grid(Current_IP, 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the typed value as boundary 2, which is the top of box 2's band and the bottom
    ''' of box 3's.
    ''' </summary>
    Private Sub Txt_Rangebox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Rangebox2.KeyPress
        If e.KeyChar = Chr(13) Then
            ' The new boundary 2 must lie strictly between boundaries 1 and 3 so the bands stay in
            ' order. Out-of-range or non-numeric input is dropped, but both labels are still redrawn.
            If Utils.IsNumeric(Txt_Rangebox2.Text) AndAlso (CDbl(Txt_Rangebox2.Text) < RangeUpperLimit(3)) AndAlso (CDbl(Txt_Rangebox2.Text) > RangeUpperLimit(1)) Then RangeUpperLimit(2) = CDbl(Txt_Rangebox2.Text)
            ' Example: with boundary 1 at 3 and boundary 3 at 4, typing 3.4 makes box 2 read "3 -
            ' 3.4" and box 3 read "3.4 - 4".
            Txt_Rangebox2.Text = CStr(RangeUpperLimit(1)) & " - " & CStr(RangeUpperLimit(2))
            Txt_Rangebox3.Text = CStr(RangeUpperLimit(2)) & " - " & CStr(RangeUpperLimit(3))
            Populate_Grid(Current_IP, 2)
        End If
    End Sub

    ''' <summary>
    ''' This box follows the same click pattern as box 1, but edits band 1 and its colour
    ''' RangeColourMap(1).
    ''' </summary>
    Private Sub Txt_Rangebox2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox2.MouseClick
        If e.Button = MouseButtons.Left Then
            Txt_Rangebox2.Text = extract_UpperLimit(Txt_Rangebox2.Text)
        ElseIf e.Button = MouseButtons.Right Then
            If CDL_ColourPicker.ShowDialog = Windows.Forms.DialogResult.OK Then
                RangeColourMap(1) = CDL_ColourPicker.Color
                Txt_Rangebox2.BackColor = RangeColourMap(1)
                Populate_Grid(Current_IP, 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the press-time colour choice for band 1, matching the right-click branch above.
    ''' </summary>
    Private Sub Txt_Rangebox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox2.MouseDown
        If e.Button = MouseButtons.Right Then
            If CDL_ColourPicker.ShowDialog = Windows.Forms.DialogResult.OK Then
                RangeColourMap(1) = CDL_ColourPicker.Color
                Txt_Rangebox2.BackColor = RangeColourMap(1)
                Populate_Grid(Current_IP, 2)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Fills GrdView_Thicknesses with the readings of plan CurrIP. Grid row r and column c hold
    ''' ThicknessReadings(r, c), as on the plan sheet and as the cell click hands them back to
    ''' Display_WaveData; the Y labels head the rows and the X labels the columns. ViewType colours
    ''' the cells as ChangeViewType's legends say: 0 by the reading's waveform flag, 1 against the
    ''' alarm limits, 2 by the range bands. Positions without a reading stay blank and plain.
    ''' </summary>
    Public Sub Populate_Grid(ByVal CurrIP As Integer, ByVal ViewType As Integer)
        Dim Row As Integer
        Dim Colm As Integer
        Dim Band As Integer
        Dim Reading As DataStructures.T_Thickness_Reading
        Dim CellColour As Color

        ' The scan view button is live before any plan is chosen; an invalid plan has no readings.
        If InspectionPlans(CurrIP).IsValid = False Then Exit Sub

        ' Columns are set before rows because a DataGridView cannot hold rows while it has no
        ' columns. Val turns the stored maxima into counts, so a non-numeric maximum gives an
        ' empty grid.
        GrdView_Thicknesses.ColumnCount = Val(InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max)
        GrdView_Thicknesses.RowCount = Val(InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max)
        ' Load hides the headers of the empty grid; a filled grid shows where each reading was taken.
        GrdView_Thicknesses.ColumnHeadersVisible = True
        GrdView_Thicknesses.RowHeadersVisible = True

        ' Unlabelled columns are lettered and unlabelled rows numbered from 1, as on the plan sheet.
        For Colm = 0 To GrdView_Thicknesses.ColumnCount - 1
            ' An empty custom label falls back to the default for that column only, so custom and
            ' default headers can mix. AndAlso keeps Label from being read when the label set is
            ' not valid.
            If InspectionPlans(CurrIP).XCustomLabels.IsValid AndAlso InspectionPlans(CurrIP).XCustomLabels.Label(Colm) <> "" Then
                GrdView_Thicknesses.Columns(Colm).HeaderText = InspectionPlans(CurrIP).XCustomLabels.Label(Colm)
            Else
                GrdView_Thicknesses.Columns(Colm).HeaderText = Get_ColAlpha_From_Int(Colm + 1)
            End If
        Next

        For Row = 0 To GrdView_Thicknesses.RowCount - 1
            If InspectionPlans(CurrIP).YCustomLabels.IsValid AndAlso InspectionPlans(CurrIP).YCustomLabels.Label(Row) <> "" Then
                GrdView_Thicknesses.Rows(Row).HeaderCell.Value = InspectionPlans(CurrIP).YCustomLabels.Label(Row)
            Else
                GrdView_Thicknesses.Rows(Row).HeaderCell.Value = CStr(Row + 1)
            End If

            For Colm = 0 To GrdView_Thicknesses.ColumnCount - 1
                Reading = InspectionPlans(CurrIP).ThicknessReadings(Row, Colm)
                CellColour = Color.Empty

                ' A thickness of 100000 is no measurement and shows as dashes, as in Display_CalData.
                If Reading.IsValid = False Then
                    ' An invalid position is set to Nothing rather than skipped, because the grid
                    ' is reused and would otherwise keep the value of a previously shown plan.
                    GrdView_Thicknesses(Colm, Row).Value = Nothing
                ElseIf Reading.Thickness = 100000 Then
                    GrdView_Thicknesses(Colm, Row).Value = "-------"
                Else
                    GrdView_Thicknesses(Colm, Row).Value = Reading.Thickness
                End If

                ' Mode 0 colours a reading even when it has no thickness, since the colour shows
                ' what data was stored with it; modes 1 and 2 leave such cells uncoloured.
                If Reading.IsValid And ViewType = 0 Then
                    ' Flags 10 and 3 carry an A-scan (max/min pairs), 11 and 5 a B-scan (one value
                    ' per point), as Read_WaveLine stores them; any other reading has its
                    ' calibration only.
                    Select Case Val(Reading.Waveform_TFlag)
                        Case 10, 3
                            CellColour = Color.LightCyan
                        Case 11, 5
                            CellColour = Color.LightGreen
                        Case Else
                            CellColour = Color.LightSteelBlue
                    End Select
                ElseIf Reading.IsValid And Reading.Thickness <> 100000 And ViewType = 1 Then
                    ' Both limits are compared strictly, so a value equal to either limit counts
                    ' as in range. Example: with limits 2 and 8, readings of 2 and 8 are green and
                    ' 1.9 is light blue.
                    If Reading.Thickness < Val(InspectionPlans(CurrIP).ISP_Settings.Alarm_Limit_Min) Then
                        CellColour = Color.LightBlue
                    ElseIf Reading.Thickness > Val(InspectionPlans(CurrIP).ISP_Settings.Alarm_Limit_Max) Then
                        CellColour = Color.LightGoldenrodYellow
                    Else
                        CellColour = Color.LightGreen
                    End If
                ElseIf Reading.IsValid And Reading.Thickness <> 100000 And ViewType = 2 Then
                    ' Outer colours as DisplayRangeLabels shows them. Band n runs from boundary n to
                    ' n + 1, and a value on a boundary takes the lower band.
                    If Reading.Thickness < RangeUpperLimit(0) Then
                        CellColour = Color.Yellow
                    ElseIf Reading.Thickness > RangeUpperLimit(10) Then
                        CellColour = Color.Blue
                    Else
                        ' Example with boundaries 2, 2.5, 3 up to 7: a thickness of 3.2 is above
                        ' 2.5 and 3 but not above 3.5, so the loop stops at Band 2 and uses
                        ' RangeColourMap(2). The check above keeps the value at or below
                        ' RangeUpperLimit(10), so the loop ends by Band 9 at the latest.
                        Band = 0
                        Do While Reading.Thickness > RangeUpperLimit(Band + 1)
                            Band += 1
                        Loop
                        CellColour = RangeColourMap(Band)
                    End If
                End If

                ' Color.Empty falls back to the grid's default cell colour.
                GrdView_Thicknesses(Colm, Row).Style.BackColor = CellColour
            Next
        Next
        ' Mono does not size the columns of a grid filled while hidden, so both are sized here.
        GrdView_Thicknesses.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        GrdView_Thicknesses.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)

    End Sub

    ''' <summary>
    ''' Shows the reading at grid Row, Column of plan CurrIP (ThicknessReadings(Row, Column), as
    ''' Populate_Grid lays them out): its A-scan or B-scan with the scan details, or its
    ''' calibration when it carries no waveform, then its notes. A header click (-1) or a position
    ''' outside the grid does nothing; a position without a reading shows the blank calibration.
    ''' </summary>
    Public Sub Display_WaveData(ByVal CurrIP As Integer, ByVal Row As Integer, ByVal Column As Integer)
        Dim Reading As DataStructures.T_Thickness_Reading
        Dim CurrentCalibration As DataStructures.T_Thickness_Calibration

        ' The limits come from the grid as Populate_Grid sized it, so only a position the grid
        ' actually shows is looked up in the plan.
        If Row < 0 Or Column < 0 Or Row >= GrdView_Thicknesses.RowCount Or Column >= GrdView_Thicknesses.ColumnCount Then Exit Sub

        Reading = InspectionPlans(CurrIP).ThicknessReadings(Row, Column)
        ' Calibrations are stored per position in the same way as readings, so each reading has
        ' its own settings.
        CurrentCalibration = InspectionPlans(CurrIP).Calibration(Row, Column)
        ' This path leaves before DisplayNotes, so the note boxes keep whatever they showed
        ' before.
        If Reading.IsValid = False Then
            Display_Blank_Cal()
            Exit Sub
        End If

        ' The same flags as the scan view colours in Populate_Grid.
        Select Case Val(Reading.Waveform_TFlag)
            Case 10, 3
                ' A-scans pass WaveFormdataMax itself, without copying it as the B-scan branch
                ' does.
                Display_Alog_Data(Reading.WaveFormdataMax, CurrentCalibration, Reading.Thickness)
            Case 11, 5
                ' The B-scan display keeps the array it is given and zeroes it when cleared, so it
                ' gets a copy and the plan keeps its data.
                Display_BScan_Data(CType(Reading.WaveFormdataMax.Clone(), Double()), Val(CurrentCalibration.Range), CurrentCalibration, Reading.Thickness)
            Case Else
                ' Any flag other than the four scan flags, including an empty one, shows the
                ' calibration panel, which hides both viewports.
                Display_CalData(CurrentCalibration, Reading.Thickness)
        End Select
        ' Notes are filled after the panel for every valid reading, in both sets of note boxes,
        ' whichever panel was chosen.
        DisplayNotes(InspectionPlans(CurrIP), Row, Column)

    End Sub

End Class
