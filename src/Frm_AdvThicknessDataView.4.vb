' Handles the thickness view form's range mode, the automatic Min-Max limits, copying the grid,
' and resetting or switching the inspection plan. Range box N shows "RangeUpperLimit(N-1) -
' RangeUpperLimit(N)" and is coloured from RangeColourMap(N-1). Pressing Enter in a box can move
' one shared limit, so that box and the next one are both rewritten. A left click trims the box to
' its upper limit for editing, and a right click picks a colour. Every change ends in
' Populate_Grid(Current_IP, Range_Mode_View), so all handlers depend on Current_IP pointing at a
' valid entry of InspectionPlans.
Imports ZALNOTIX.DataStructures.DataFunctions
Imports System
Imports System.Windows.Forms
Imports DevComponents.DotNetBar

Imports SpreadsheetGear

Partial Public Class Frm_AdvThicknessDataView
    Inherits System.Windows.Forms.Form


#Region "Range Mode Actions and Events"

    Private Sub Txt_Rangebox3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Rangebox3.KeyPress
        ' Chr(13) is the Enter key. Other keys are not handled here, so they reach the textbox as
        ' normal typing and nothing is committed until Enter is pressed.
        If (e.KeyChar = Chr(13)) Then
            ' A new limit is kept only if it lies strictly between its neighbours, so
            ' RangeUpperLimit stays strictly increasing. Otherwise it is ignored and the old range
            ' is shown again. Text that is not a number is ignored too.
            If IsNumeric(Txt_Rangebox3.Text) AndAlso ((CDbl(Txt_Rangebox3.Text) < RangeUpperLimit(4)) And (CDbl(Txt_Rangebox3.Text) > RangeUpperLimit(2))) Then
                RangeUpperLimit(3) = CDbl(Txt_Rangebox3.Text)
            End If

            ' Both boxes are rewritten because RangeUpperLimit(3) is the top of this range and the
            ' bottom of the next. With limits 2=1, 3=2 and 4=3, typing 2.5 gives "1 - 2.5" and
            ' "2.5 - 3". Typing 3.5 fails the "< 3" test, so both boxes go back to "1 - 2" and "2
            ' - 3".
            Txt_Rangebox3.Text = RangeUpperLimit(2) & " - " & RangeUpperLimit(3)
            Txt_Rangebox4.Text = RangeUpperLimit(3) & " - " & RangeUpperLimit(4)

            ' The grid is rebuilt even when the entry was rejected, so it always matches the
            ' limits shown in the boxes.
            Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
        End If
    End Sub

    ''' <summary>
    ''' A left click swaps the "lower - upper" text for the upper value alone. Text such as "1 - 2"
    ''' fails IsNumeric in the KeyPress handler, so the user must click before typing a new limit.
    ''' </summary>
    Private Sub Txt_Rangebox3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox3.MouseClick

        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Txt_Rangebox3.Text = extract_UpperLimit(Txt_Rangebox3.Text)

        ElseIf (e.Button = Windows.Forms.MouseButtons.Right) Then
            ' The colour index is one less than the box number, because box 3 covers the range
            ' that ends at RangeUpperLimit(3) and uses RangeColourMap(2). The grid is rebuilt so
            ' cells in this range take the new colour.
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(2) = CDL_ColourPicker.Color
                Txt_Rangebox3.BackColor = RangeColourMap(2)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Right button only. The same colour dialog as in the click handler stores the choice in
    ''' RangeColourMap(2), recolours this box and redraws the grid.
    ''' </summary>
    Private Sub Txt_Rangebox3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox3.MouseDown

        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(2) = CDL_ColourPicker.Color
                Txt_Rangebox3.BackColor = RangeColourMap(2)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as box 3, shifted by one: box 4 edits RangeUpperLimit(4) and is limited by
    ''' entries 3 and 5.
    ''' </summary>
    Private Sub Txt_Rangebox4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Rangebox4.KeyPress
        If (e.KeyChar = Chr(13)) Then
            ' Both bounds are strict, so a value equal to a neighbour is rejected and two ranges
            ' cannot collapse to zero width.
            If IsNumeric(Txt_Rangebox4.Text) AndAlso ((CDbl(Txt_Rangebox4.Text) < RangeUpperLimit(5)) And (CDbl(Txt_Rangebox4.Text) > RangeUpperLimit(3))) Then
                RangeUpperLimit(4) = CDbl(Txt_Rangebox4.Text)
            End If

            ' Box 5 is rewritten as well, because RangeUpperLimit(4) is also its lower bound.
            Txt_Rangebox4.Text = RangeUpperLimit(3) & " - " & RangeUpperLimit(4)
            Txt_Rangebox5.Text = RangeUpperLimit(4) & " - " & RangeUpperLimit(5)

            Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
        End If
    End Sub

    ''' <summary>
    ''' Left click trims to the upper limit for editing; right click picks RangeColourMap(3) for the
    ''' range that ends at RangeUpperLimit(4).
    ''' </summary>
    Private Sub Txt_Rangebox4_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox4.MouseClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Txt_Rangebox4.Text = extract_UpperLimit(Txt_Rangebox4.Text)

        ElseIf (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(3) = CDL_ColourPicker.Color
                Txt_Rangebox4.BackColor = RangeColourMap(3)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Right button only; sets RangeColourMap(3), the colour for box 4's range.
    ''' </summary>
    Private Sub Txt_Rangebox4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox4.MouseDown

        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(3) = CDL_ColourPicker.Color
                Txt_Rangebox4.BackColor = RangeColourMap(3)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Box 5 edits RangeUpperLimit(5), which must lie strictly between entries 4 and 6.
    ''' </summary>
    Private Sub Txt_Rangebox5_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Rangebox5.KeyPress
        If (e.KeyChar = Chr(13)) Then
            If IsNumeric(Txt_Rangebox5.Text) AndAlso ((CDbl(Txt_Rangebox5.Text) < RangeUpperLimit(6)) And (CDbl(Txt_Rangebox5.Text) > RangeUpperLimit(4))) Then
                RangeUpperLimit(5) = CDbl(Txt_Rangebox5.Text)
            End If

            ' The new value is the upper end of box 5 and the lower end of box 6, so both boxes
            ' are rebuilt from the array.
            Txt_Rangebox5.Text = RangeUpperLimit(4) & " - " & RangeUpperLimit(5)
            Txt_Rangebox6.Text = RangeUpperLimit(5) & " - " & RangeUpperLimit(6)

            Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
        End If
    End Sub

    ''' <summary>
    ''' Box 5 maps to RangeColourMap(4) when right-clicked, and trims to its upper limit when
    ''' left-clicked.
    ''' </summary>
    Private Sub Txt_Rangebox5_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox5.MouseClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Txt_Rangebox5.Text = extract_UpperLimit(Txt_Rangebox5.Text)

        ElseIf (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(4) = CDL_ColourPicker.Color
                Txt_Rangebox5.BackColor = RangeColourMap(4)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Right button only; stores the chosen colour in RangeColourMap(4).
    ''' </summary>
    Private Sub Txt_Rangebox5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox5.MouseDown

        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(4) = CDL_ColourPicker.Color
                Txt_Rangebox5.BackColor = RangeColourMap(4)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Box 6 edits RangeUpperLimit(6), bounded by entries 5 and 7.
    ''' </summary>
    Private Sub Txt_Rangebox6_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Rangebox6.KeyPress
        If (e.KeyChar = Chr(13)) Then
            If IsNumeric(Txt_Rangebox6.Text) AndAlso ((CDbl(Txt_Rangebox6.Text) < RangeUpperLimit(7)) And (CDbl(Txt_Rangebox6.Text) > RangeUpperLimit(5))) Then
                RangeUpperLimit(6) = CDbl(Txt_Rangebox6.Text)
            End If

            ' Boxes 6 and 7 share RangeUpperLimit(6), so both are rewritten.
            Txt_Rangebox6.Text = RangeUpperLimit(5) & " - " & RangeUpperLimit(6)
            Txt_Rangebox7.Text = RangeUpperLimit(6) & " - " & RangeUpperLimit(7)

            Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
        End If
    End Sub

    ''' <summary>
    ''' Box 6 uses RangeColourMap(5).
    ''' </summary>
    Private Sub Txt_Rangebox6_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox6.MouseClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Txt_Rangebox6.Text = extract_UpperLimit(Txt_Rangebox6.Text)

        ElseIf (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(5) = CDL_ColourPicker.Color
                Txt_Rangebox6.BackColor = RangeColourMap(5)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Right button only; stores the chosen colour in RangeColourMap(5).
    ''' </summary>
    Private Sub Txt_Rangebox6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox6.MouseDown

        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(5) = CDL_ColourPicker.Color
                Txt_Rangebox6.BackColor = RangeColourMap(5)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Box 7 edits RangeUpperLimit(7), bounded by entries 6 and 8.
    ''' </summary>
    Private Sub Txt_Rangebox7_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Rangebox7.KeyPress
        If (e.KeyChar = Chr(13)) Then
            If IsNumeric(Txt_Rangebox7.Text) AndAlso ((CDbl(Txt_Rangebox7.Text) < RangeUpperLimit(8)) And (CDbl(Txt_Rangebox7.Text) > RangeUpperLimit(6))) Then
                RangeUpperLimit(7) = CDbl(Txt_Rangebox7.Text)
            End If

            ' Boxes 7 and 8 share RangeUpperLimit(7), so both are rewritten.
            Txt_Rangebox7.Text = RangeUpperLimit(6) & " - " & RangeUpperLimit(7)
            Txt_Rangebox8.Text = RangeUpperLimit(7) & " - " & RangeUpperLimit(8)

            Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
        End If
    End Sub

    ''' <summary>
    ''' Box 7 uses RangeColourMap(6).
    ''' </summary>
    Private Sub Txt_Rangebox7_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox7.MouseClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Txt_Rangebox7.Text = extract_UpperLimit(Txt_Rangebox7.Text)

        ElseIf (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(6) = CDL_ColourPicker.Color
                Txt_Rangebox7.BackColor = RangeColourMap(6)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Right button only; stores the chosen colour in RangeColourMap(6).
    ''' </summary>
    Private Sub Txt_Rangebox7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox7.MouseDown

        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(6) = CDL_ColourPicker.Color
                Txt_Rangebox7.BackColor = RangeColourMap(6)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Box 8 edits RangeUpperLimit(8), bounded by entries 7 and 9.
    ''' </summary>
    Private Sub Txt_Rangebox8_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Rangebox8.KeyPress
        If (e.KeyChar = Chr(13)) Then
            If IsNumeric(Txt_Rangebox8.Text) AndAlso ((CDbl(Txt_Rangebox8.Text) < RangeUpperLimit(9)) And (CDbl(Txt_Rangebox8.Text) > RangeUpperLimit(7))) Then
                RangeUpperLimit(8) = CDbl(Txt_Rangebox8.Text)
            End If

            ' Boxes 8 and 9 share RangeUpperLimit(8), so both are rewritten.
            Txt_Rangebox8.Text = RangeUpperLimit(7) & " - " & RangeUpperLimit(8)
            Txt_Rangebox9.Text = RangeUpperLimit(8) & " - " & RangeUpperLimit(9)

            Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
        End If
    End Sub

    ''' <summary>
    ''' Box 8 uses RangeColourMap(7).
    ''' </summary>
    Private Sub Txt_Rangebox8_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox8.MouseClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Txt_Rangebox8.Text = extract_UpperLimit(Txt_Rangebox8.Text)

        ElseIf (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(7) = CDL_ColourPicker.Color
                Txt_Rangebox8.BackColor = RangeColourMap(7)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Right button only; stores the chosen colour in RangeColourMap(7).
    ''' </summary>
    Private Sub Txt_Rangebox8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox8.MouseDown

        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(7) = CDL_ColourPicker.Color
                Txt_Rangebox8.BackColor = RangeColourMap(7)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' ONLY the secondary upper limit is allowed to be changed.
    ''' This ensures that data cannot overlap data of the next range, and data cannot be missed.
    ''' Minor data may be missed when the data view is populated if the limits are changed inappropriately
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Txt_Rangebox9_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Rangebox9.KeyPress
        ' Box 9 edits RangeUpperLimit(9). A value must be above entry 8 and below entry 10 to be
        ' kept.
        If (e.KeyChar = Chr(13)) Then
            If IsNumeric(Txt_Rangebox9.Text) AndAlso ((CDbl(Txt_Rangebox9.Text) < RangeUpperLimit(10)) And (CDbl(Txt_Rangebox9.Text) > RangeUpperLimit(8))) Then
                RangeUpperLimit(9) = CDbl(Txt_Rangebox9.Text)
            End If

            ' Box 10 is rewritten too, since its lower end is RangeUpperLimit(9).
            Txt_Rangebox9.Text = RangeUpperLimit(8) & " - " & RangeUpperLimit(9)
            Txt_Rangebox10.Text = RangeUpperLimit(9) & " - " & RangeUpperLimit(10)

            Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
        End If
    End Sub

    ''' <summary>
    ''' Box 9 uses RangeColourMap(8).
    ''' </summary>
    Private Sub Txt_Rangebox9_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox9.MouseClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Txt_Rangebox9.Text = extract_UpperLimit(Txt_Rangebox9.Text)

        ElseIf (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(8) = CDL_ColourPicker.Color
                Txt_Rangebox9.BackColor = RangeColourMap(8)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Right button only; stores the chosen colour in RangeColourMap(8).
    ''' </summary>
    Private Sub Txt_Rangebox9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox9.MouseDown

        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(8) = CDL_ColourPicker.Color
                Txt_Rangebox9.BackColor = RangeColourMap(8)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes the value of the final Upper Limit of the Range Mode
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Txt_Rangebox10_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Rangebox10.KeyPress
        ' The last range has no neighbour above it, so there is no upper bound to test and no
        ' following box to update.
        If (e.KeyChar = Chr(13)) Then
            ' Only the lower bound is checked. With RangeUpperLimit(9)=9, typing 12 is kept and
            ' typing 8 or 9 is ignored.
            If IsNumeric(Txt_Rangebox10.Text) AndAlso (CDbl(Txt_Rangebox10.Text) > RangeUpperLimit(9)) Then
                RangeUpperLimit(10) = CDbl(Txt_Rangebox10.Text)
            End If

            Txt_Rangebox10.Text = RangeUpperLimit(9) & " - " & RangeUpperLimit(10)
            Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
        End If
    End Sub
    ''' <summary>
    ''' Box 10 uses RangeColourMap(9), the last colour used by these boxes.
    ''' </summary>
    Private Sub Txt_Rangebox10_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox10.MouseClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Txt_Rangebox10.Text = extract_UpperLimit(Txt_Rangebox10.Text)

        ElseIf (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(9) = CDL_ColourPicker.Color
                Txt_Rangebox10.BackColor = RangeColourMap(9)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Right button only; stores the chosen colour in RangeColourMap(9).
    ''' </summary>
    Private Sub Txt_Rangebox10_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Rangebox10.MouseDown

        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            If (CDL_ColourPicker.ShowDialog = DialogResult.OK) Then
                RangeColourMap(9) = CDL_ColourPicker.Color
                Txt_Rangebox10.BackColor = RangeColourMap(9)
                Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the user clicks on a text box, the label textbox will be updated to show the value of the upper limit
    ''' </summary>
    ''' <param name="Value_String">This stores the current text of each limit textbox</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function extract_UpperLimit(ByVal Value_String As String) As String
        ' Splitting "2.5 - 3" on the dash gives "2.5 " and " 3". The upper limit is the second
        ' piece.
        Dim Values() As String = Split(Value_String, "-")

        ' An upper bound below 1 means the split gave a single piece, because the text had no
        ' dash.
        If (Values.GetUpperBound(0) < 1) Then
            'This is the first textbox with a single value and a leading blank. It will not contain a "-" separator
            Return Values(0).Trim(" "c)
        End If

        ' Only the spaces around the second piece are trimmed. For "1 - 2" the result is "2",
        ' which IsNumeric accepts when Enter is pressed.
        Return Values(1).Trim(" "c)
    End Function

#End Region

#Region "Automatic Min-Max Limit Generation"

    ''' <summary>
    ''' Automatically calculates the range for Min-Max.
    ''' This divides the alarm limits into equal spaced ranges for pseudo visualisation of thickness values.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_AutoMinMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AutoMinMax.Click
        ' Select Values
        Dim Alarm_Max As Double = CDbl(InspectionPlans(Current_IP).ISP_Settings.Alarm_Limit_Max)
        ' Both alarm limits come from the current plan's settings. A value of -1 is how this code
        ' recognises a limit that is off.
        Dim Alarm_Min As Double = CDbl(InspectionPlans(Current_IP).ISP_Settings.Alarm_Limit_Min)

        ' Ten increments produce eleven limits, RangeUpperLimit(0) through (10), so the first
        ' equals Alarm_Min and the last equals Alarm_Max.
        Dim Number_of_Increments As Integer = 10
        Dim Increment_Size As Double = 0.0
        Dim Range_Difference As Double = 0.0

        ' If alarms are not enabled, we cannot apply
        If ((Alarm_Max = -1) And (Alarm_Min = -1)) Then
            ' The plan is treated as having no alarms only when both limits are -1. If just one of
            ' them is -1, that -1 is used as a value in the calculation below.
            MsgBox(My.Resources.RS_NoAlarmsEnabled)
            Exit Sub
        End If

        'Calculate Range Difference
        Range_Difference = Alarm_Max - Alarm_Min

        'Calculate Increment_Size
        Increment_Size = Range_Difference / Number_of_Increments

        'Apply to all values as range
        For count As Integer = 0 To Number_of_Increments
            ' With Alarm_Min=4 and Alarm_Max=6, the increment is 0.2, so the limits are 4.0, 4.2
            ' and so on up to 6.0. Each range box then covers one 0.2 step.
            RangeUpperLimit(count) = Alarm_Min + (count * Increment_Size)
        Next 'count

        ' Update Screen
        DisplayRangeLabels()

        ' Populate the Grid
        Populate_Grid(Current_IP, ViewTypes.Range_Mode_View)

    End Sub

#End Region

#Region "Copy And Paste Functions"
    ''' <summary>
    ''' Copies the whole grid, with headers, to the clipboard and then saves a picture of the grid
    ''' to disk. Any exception on the way, including from Capture_DataGrid, shows the empty-grid
    ''' message instead.
    ''' </summary>
    Private Sub Btn_CopytoClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CopytoClip.Click
        ' Selects the Grid Ranges
        ' Changes the Copy Modes
        ' Totally Selects the Grid
        ' Activates the Clipboard and Copies all Data on the Grid
        ' Disables Selection again
        ' Takes a Screenshot of the Grid

        Try
            Dim Selection_Backup As DataGridViewSelectedCellCollection = GrdView_Thicknesses.SelectedCells

            ' Header text is included so the pasted block keeps its column and row labels.
            GrdView_Thicknesses.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            ' GetClipboardContent copies only the selected cells, so every cell is selected first.
            GrdView_Thicknesses.SelectAll()
            ' GetClipboardContent returns Nothing when there are no cells to copy.
            ' Clipboard.SetDataObject then throws, and this is how an empty grid reaches the Catch
            ' block.
            Clipboard.SetDataObject(GrdView_Thicknesses.GetClipboardContent())
            ' Clearing the selection keeps the copy from leaving the whole grid highlighted, and
            ' keeps the highlight out of the screenshot taken next.
            GrdView_Thicknesses.ClearSelection()
            ' Capture_DataGrid runs only after the clipboard copy has succeeded.
            Capture_DataGrid()
        Catch
            MsgBox(My.Resources.RS_Empty_GridError)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the complete grid into a bitmap and writes it to Grid.bmp under the user's application
    ''' data folder. The same file is overwritten on every copy.
    ''' </summary>
    Private Sub Capture_DataGrid()
        ' Screenshot of the Grid for Storage

        Dim GridWidth As Integer = 0
        Dim GridHeight As Integer = 0
        Dim GridImage As System.Drawing.Bitmap
        Dim FullFilePath As String = ""

        'Make Grid Static
        Dim Initial_Width As Integer = GrdView_Thicknesses.Width
        ' The grid's size is saved first, because AutoSize below changes Width and Height and they
        ' must be put back afterwards.
        Dim Initial_Height As Integer = GrdView_Thicknesses.Height

        'Set Information Width
        GrdView_Thicknesses.AutoSize = True
        ' With AutoSize on, the grid grows to fit all its rows and columns, so the bitmap shows
        ' every cell and not just the part visible on the form.
        GridWidth = GrdView_Thicknesses.Width 'Account for the Max Size of The Grid
        GridHeight = GrdView_Thicknesses.Height
        ' The bitmap is sized from the grown grid. DrawToBitmap then fills it from the top-left
        ' corner.
        GridImage = New Bitmap(GridWidth, GridHeight)

        FullFilePath = Application.UserAppDataPath & "\Grid.bmp"

        ' Create a bitmap of the content and draw it into 
        ' grid image
        GrdView_Thicknesses.DrawToBitmap(GridImage, New Rectangle(0, 0, GridWidth, GridHeight))

        'Set Grid Static Properties
        GrdView_Thicknesses.AutoSize = False
        ' Turning AutoSize off does not shrink the control, so the saved width and height are set
        ' back explicitly.
        GrdView_Thicknesses.Width = Initial_Width
        GrdView_Thicknesses.Height = Initial_Height

        ' The file is written after the grid's layout has been restored. Dispose releases the
        ' bitmap's image memory once it has been saved.
        GridImage.Save(FullFilePath)
        GridImage.Dispose()

    End Sub

    Private Sub GrdView_Thicknesses_ColumnSortModeChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles GrdView_Thicknesses.ColumnSortModeChanged
        ' Any change to a column's sort mode is forced back to NotSortable, so users cannot
        ' reorder rows away from the order Populate_Grid produced.
        e.Column.SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub

    Private Sub GrdView_Thicknesses_ColumnAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles GrdView_Thicknesses.ColumnAdded
        ' New columns start as not sortable as well, covering columns created each time the grid
        ' is repopulated.
        e.Column.SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub

#End Region

#Region "Dynamically change the Groupbox Range Check Heights"

    Private Sub Grp_RangeCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grp_RangeCheck.Click
    End Sub

#End Region

    ''' <summary>
    ''' This runs on every layout pass of the form, not just once. Each time it hides the
    ''' calibration, scan and Excel groups and the thickness legend, then refreshes the plan list.
    ''' </summary>
    Private Sub Frm_AdvThicknessDataView_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Grp_Calibration.Visible = False
        Grp_ScanDetails.Visible = False
        Grp_Excel.Visible = False
        CMB_GridViewColourMode.Visible = False
        Lbl_ThickLegand2.Visible = False
        Lbl_ThinknessLegand1.Visible = False
        Lbl_ThickLegand3.Visible = False

        Pic_ThickLegend1.Visible = False
        Pic_ThickLegend2.Visible = False
        Pic_ThickLegend3.Visible = False

        Update_Plan_List()

        ' If the current plan is not valid, the whole screen is reset, which also moves Current_IP
        ' back to 0.
        If (InspectionPlans(Current_IP).IsValid = False) Then Reset_Screen_To_Default()
    End Sub

    ''' <summary>
    ''' Returns the form to its no-plan state. It points at plan 0, disables the main container
    ''' buttons that need a plan, removes the mapping worksheets, blanks every field and empties the
    ''' grid.
    ''' </summary>
    Public Sub Reset_Screen_To_Default()
        ' This is sub is run when the IP Control Page is Re-Loaded
        Current_IP = 0

        'Disable Buttons related to IP Interaction
        Frm_MainContainer.Set_Btn_SaveFile_State(False)
        ' The save, BLN view, data view, Min-Max view and range view buttons are all switched off
        ' here, and turned back on by Switch_to_Inspection_Plan or Loaded_New_IP.
        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_SaveFile_IPOnly, VIEW_STATE.View_Disabled, False)
        Frm_MainContainer.Set_Btn_SaveIPState(False)
        Frm_MainContainer.Set_Btn_ExportData_State(False)

        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_BLNView, VIEW_STATE.View_Disabled, False)
        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_DataView, VIEW_STATE.View_Disabled, False)
        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_MinMaxView, VIEW_STATE.View_Disabled, False)
        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_RangeView, VIEW_STATE.View_Disabled, False)

        ' Disable Worksheets ensures Non-Active Sheets do not interfere with New Inspections being Loaded.
        RemoveWorksheets(WBk_View_Mapping)

        ' Scan details stay visible with "--" placeholders, while the Excel and calibration groups
        ' are hidden.
        ClearDataDisplay()
        Grp_ScanDetails.Visible = True
        Grp_Excel.Visible = False
        Grp_Calibration.Visible = False

        ' Clears Grid
        GrdView_Thicknesses.RowCount = 0
        ' Rows are cleared before columns, so the grid ends up with no cells.
        GrdView_Thicknesses.ColumnCount = 0
    End Sub

    ''' <summary>
    ''' Makes Inspection_Plan the current plan, enables the plan-dependent buttons, clears old data
    ''' and rebuilds the grid from a fresh view type. Current_IP is set first because the alarm
    ''' check and the worksheet and display steps below all use it.
    ''' </summary>
    Public Sub Switch_to_Inspection_Plan(ByVal Inspection_Plan As Integer)

        ' Only the save, export, BLN and data view buttons are enabled directly. The Min-Max and
        ' range views are left to Loaded_New_IP, which is told whether the plan has alarm limits.
        Current_IP = Inspection_Plan
        'Lets Turn On Some Buttons
        Frm_MainContainer.Set_Btn_SaveFile_State(True)
        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_SaveFile_IPOnly, VIEW_STATE.View_Disabled, True)
        Frm_MainContainer.Set_Btn_SaveIPState(True)
        Frm_MainContainer.Set_Btn_ExportData_State(True)
        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_BLNView, VIEW_STATE.View_Disabled, True)
        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_DataView, VIEW_STATE.View_Disabled, True)

        ' This uses the same both-limits-equal--1 test as Btn_AutoMinMax_Click. A plan without
        ' alarms therefore also gets the automatic Min-Max button disabled.
        If (InspectionPlans(Current_IP).ISP_Settings.Alarm_Limit_Max = -1) And (InspectionPlans(Current_IP).ISP_Settings.Alarm_Limit_Min = -1) Then
            Frm_MainContainer.Loaded_New_IP(False)
            Btn_AutoMinMax.Enabled = False
        Else
            Frm_MainContainer.Loaded_New_IP(True)
            Btn_AutoMinMax.Enabled = True
        End If


        ' Disable Worksheets ensures Non-Active Sheets do not interfere with New Inspections being Loaded.
        RemoveWorksheets(WBk_View_Mapping)

        'Call Data Reset Function (Blanks All Text Data)
        ClearDataDisplay()
        ' The A-scan and B-scan viewports are repainted after the wave arrays are cleared, so no
        ' trace from the previous plan stays on screen.
        Pic_AlogViewPort.Refresh()
        Pic_BScanViewPort.Refresh()

        Grp_ScanDetails.Visible = True
        Grp_Excel.Visible = False
        Grp_Calibration.Visible = False

        ' The view type is reset before Populate_Grid runs, and CurrentViewType is read only after
        ' ChangeViewType has returned.
        ChangeViewType(ViewTypes.No_View) 'In all Situations, this should restart thinkness view so change has been detected.

        'Run Populate data grid for the relevant sub-routine.
        Populate_Grid(Inspection_Plan, CurrentViewType) ' Normal is no view = 0
    End Sub

    ''' <summary>
    ''' Puts "--" in every scan and calibration field, clears the A-scan and B-scan wave arrays, and
    ''' repaints both viewports. Application.DoEvents handles pending messages, so the blanked
    ''' screen is drawn before the caller continues.
    ''' </summary>
    Public Sub ClearDataDisplay()
        Txt_Thickness.Text = "--"
        Txt_Sc_Velocity.Text = "--"
        Txt_Sc_Range.Text = "--"
        Txt_Sc_Delay.Text = "--"
        Txt_Sc_ProbeZ.Text = "--"
        Txt_Sc_Gain.Text = "--"
        Txt_Sc_Frequency.Text = "--"
        Txt_Sc_TComp.Text = "--"
        Txt_Sc_KFact.Text = "--"
        Txt_Sc_MatC.Text = "--"
        Txt_Sc_CalC.Text = "--"
        Txt_ScG2_Mode.Text = "--"
        Txt_ScG1_Mode.Text = "--"
        Txt_ScG1_Start.Text = "--"
        Txt_ScG1_Stop.Text = "--"
        Txt_ScG1_level.Text = "--"
        Txt_ScG2_Start.Text = "--"
        txt_ScG2_Stop.Text = "--"
        Txt_ScG2_Level.Text = "--"
        Txt_Sc_Notes1.Text = "--"
        Txt_Sc_Notes2.Text = "--"
        Txt_Sc_Notes3.Text = "--"
        Txt_Sc_Notes4.Text = "--"

        Txt_Cal_Thickness.Text = "--"
        Txt_Cal_Velocity.Text = "--"
        Txt_Cal_Range.Text = "--"
        Txt_Cal_Delay.Text = "--"
        Txt_Cal_ProbeZ.Text = "--"
        Txt_Cal_Gain.Text = "--"
        Txt_Cal_Frequency.Text = "--"
        Txt_Cal_TComp.Text = "--"
        Txt_Cal_KFact.Text = "--"
        Txt_Cal_MatC.Text = "--"
        Txt_Cal_CalC.Text = "--"
        Txt_G2_Mode.Text = "--"
        Txt_G1_Mode.Text = "--"
        Txt_G1_Start.Text = "--"
        Txt_G1_Stop.Text = "--"
        Txt_G1_level.Text = "--"
        Txt_G2_Start.Text = "--"
        txt_G2_Stop.Text = "--"
        Txt_G2_Level.Text = "--"
        Txt_Note1.Text = "--"
        Txt_Note2.Text = "--"
        Txt_Note3.Text = "--"
        Txt_Note4.Text = "--"

        ' The wave arrays are cleared before the viewports are refreshed, so the repaint draws
        ' them empty.
        Clear_Current_AScanWaveArray()
        Clear_Current_BScanWaveArray()
        Pic_AlogViewPort.Refresh()
        Pic_BScanViewPort.Refresh()
        Application.DoEvents()

    End Sub

End Class
