' Draws an inspection display onto WinForms paint surfaces: a graticule, the recorded waveform,
' DAC, AVG and TCG curves, gate lines, measurement readouts with an optional HUD box, and
' thickness and B-scan bar charts. The grid routines run first in a paint and leave the grid's
' right edge and bottom in GridX and GridY, and the margins in indent and XIndent. The gate, TCG,
' label, thickness and B-scan routines size themselves from those fields, so the grid must be
' drawn earlier in the same paint for everything to line up. Screen data uses a 250-column by
' 200-unit scale, and colours come from the DFD_Screen_Colour scheme rows through GD_GetColor.
' Waveform arrays and thickness calibration are held in module fields that the Set_ and Clear_
' routines fill before painting.
Option Strict Off
Option Explicit On
Imports ZALNOTIX.DataStructures

Module Graphical_Display

    ''' <summary>
    ''' Top margin in pixels, shared by every drawing routine. The grid and curve routines overwrite
    ''' it with (control height − drawn height) / 7 on each paint, so its value depends on which
    ''' routine ran last.
    ''' </summary>
    Private indent As Integer = 10
    ''' <summary>
    ''' Left margin in pixels. It is recomputed as (control width − 80% of width) / 2, which places
    ''' the plot 10% in from each side.
    ''' </summary>
    Private XIndent As Integer = 50

    Private SelectedNode As String = "0"
    ''' <summary>
    ''' Subtracted from the control's width and height in the grid routines.
    ''' </summary>
    Private boarder As Integer = 50
    ''' <summary>
    ''' Bottom of the drawn grid, left by the last grid routine. Gates, TCG and labels use it as
    ''' their drawing height, and it is the base for the text rows below the grid.
    ''' </summary>
    Private GridY As Integer = 0
    ''' <summary>
    ''' X of the last vertical grid line drawn, which is the grid's right edge. Later routines take
    ''' the plot width as GridX − XIndent.
    ''' </summary>
    Private GridX As Integer = 0

    'AScan Values
    Private ASPointArray(0 To 255) As Integer
    'BScan Values
    Private BSPointArray(0 To 255) As Double
    ''' <summary>
    ''' Thickness calibration that supplies gate settings, delay and range to
    ''' GD_DisplayThicknessGates. Set_Gates_State sets it and Clear_Current_Calibration
    ''' reinitialises it.
    ''' </summary>
    Private Calibration As DataStructures.T_Thickness_Calibration
    ''' <summary>
    ''' Range used to scale the thickness B-scan bars, so that a point equal to this value reaches
    ''' the bottom of the grid. A zero range makes the scale infinite.
    ''' </summary>
    Private BSscanRange As Double

    ''' <summary>
    ''' Model type read from the serial number inside GD_DrawLabels. A value of 1 selects the layout
    ''' driven by MEAS.Hud, and 2 or more selects the layout driven by MEAS.Hud2.
    ''' </summary>
    Private FileModel As Integer = 1

    'Text Sizes
    Private fontHeight As Integer = 10
    ''' <summary>
    ''' Y positions of two text rows under the grid. Each text routine recomputes them as GridY +
    ''' indent + 1 and GridY + 2·indent + font size before drawing.
    ''' </summary>
    Private TextLine1Offset As Integer = 400
    Private TextLine2Offset As Integer = 44

#Region "Constants"
    'HUD enumeration options
    Const HUD_OFF = 0
    ''' <summary>
    ''' HUD codes stored in MEAS.Hud and MEAS.Hud2. The first-model layouts also handle the literal
    ''' codes 7 to 10, which have no constant here.
    ''' </summary>
    Const HUD_DIST = 1
    Const HUD_DIST_BP = 2
    Const HUD_DIST_SD = 3
    Const HUD_Height = 4
    Const HUD_ERS = 5
    Const HUD_DEPTH = 6

    ''' <summary>
    ''' KHUD_DEPTH is compared with MEAS.KHeightMode in the second-model depth layout to choose the
    ''' height label.
    ''' </summary>
    Const KHUD_OFF = 0
    Const KHUD_DIST_BP = 1
    Const KHUD_DIST_SD = 2
    Const KHUD_DEPTH = 3
    Const KHUD_Height = 4

    ''' <summary>
    ''' Values of MEAS.mode that select a label layout. They are not numbered in declaration order:
    ''' MON 0, DEPTH 1, E2E 2, TRIG 3, G2G 4, F2F 5. The literal 2 tested in the gate routines is
    ''' the same value as MEASMODE_E2E.
    ''' </summary>
    Const MEASMODE_MON = 0
    Const MEASMODE_G2G = 4
    Const MEASMODE_E2E = 2
    Const MEASMODE_DEPTH = 1
    Const MEASMODE_TRIG = 3
    Const MEASMODE_F2F = 5
#End Region

    'Screen colour schemes: foreground, waveform, background
    Private DFD_Screen_Colour(,) As String = {
        {"White", "Green", "Black"},
        {"Black", "Black", "White"},
        {"White", "White", "Black"},
        {"Yellow", "Yellow", "Black"},
        {"White", "Yellow", "Black"},
        {"White", "Yellow", "Blue"},
        {"White", "Green", "Blue"},
        {"White", "Cyan", "Blue"},
        {"Yellow", "White", "Black"}
    }

#Region "Gidnidsplay"

    ''' <summary>
    ''' Clears the view to the scheme's background and draws a ten-by-ten dotted grid, with a solid
    ''' tick under each vertical line. It leaves GridX, GridY, indent and XIndent set for the
    ''' routines that follow. Example for a 500×400 PictureBox: length 400, h 340, indent
    ''' (400−340)/7 = 8.57, stored as 9, XIndent 50, and vertical lines every 40 px from 50 to 450.
    ''' That gives GridX 450, and GridY ends at 9 + 340 = 349.
    ''' </summary>
    Public Sub GD_DrawGraticale(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal TargetView As PictureBox, ByVal DFD As DFDType)
        Dim h, w, YWidth, XStep As Integer
        Dim Ypos As Integer = 0
        Dim Xpos As Integer = 0
        Dim max As Integer = 0

        Dim myPen As Pen
        Dim length As Integer
        Dim index As Integer
        Dim hf As Double

        ' Set up the pen.
        index = Val(SelectedNode)
        ' The plot spans 80% of the width and 85% of the height. The remaining space becomes the
        ' margins and the room for the text rows below.
        length = TargetView.Width * 0.8
        h = TargetView.Height * 0.85

        hf = 3.125
        myPen = New Pen(Color.Black)
        ' DFD.VIDEO.Colour.Value selects a row of DFD_Screen_Colour, so it must convert to 0–8.
        ' Column 0 gives the foreground used for the grid lines.
        myPen.Color = GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 0))

        ' A seventh of the unused 15% of height becomes the top margin, which leaves most of the
        ' remainder below the grid for ticks and text.
        indent = (TargetView.Height - h) / 7
        XIndent = (TargetView.Width - length) / 2

        myPen.DashStyle = Drawing2D.DashStyle.Dot
        ' Clearing with column 2 of the scheme gives the background, and it has to happen before
        ' any line is drawn.
        e.Graphics.Clear(GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 2)))

        ' Create points that define line.
        w = TargetView.Width - boarder
        YWidth = TargetView.Height - (TargetView.Height / 10) - boarder
        ' Draw line to screen.
        Dim Xpoints As Integer
        ' The step is a tenth of the length, rounded to a whole pixel. The extra 5 on the limit
        ' lets the final line at length + XIndent still be reached when rounding makes the steps
        ' slightly uneven. With length 400 the loop visits 50, 90, … 450.
        For Xpoints = XIndent To length + XIndent + 5 Step CShort(length / 10)
            myPen.DashStyle = Drawing2D.DashStyle.Dot
            Dim tickPointy As Integer
            ' The tick unit is 2% of h. The dotted line runs from indent down past the grid by one
            ' unit, then a gap of one unit is left before a solid tick of one unit.
            tickPointy = (h) * 0.02
            e.Graphics.DrawLine(myPen, Xpoints, Ypos + indent, Xpoints, Ypos + h + tickPointy)
            myPen.DashStyle = Drawing2D.DashStyle.Solid
            e.Graphics.DrawLine(myPen, Xpoints, Ypos + h + (tickPointy * 2), Xpoints, Ypos + h + (tickPointy * 3))
            GridY = Ypos + h
            ' After the loop, GridX holds the last x visited, which the horizontal lines use as
            ' their right end.
            GridX = Xpoints  'Store the X position of the last drawn point
        Next Xpoints

        myPen.DashStyle = Drawing2D.DashStyle.Dot
        Xpoints = XIndent
        Dim Ypoints As Integer
        ' Eleven lines, for k = 0 to 10, at indent + k·h/10, so the first is the top edge and the
        ' last is the bottom edge. GridY finishes at indent + h, which replaces the value set
        ' inside the vertical loop.
        For Ypoints = 0 To 10
            Ypos = indent + (h / 10 * Ypoints)
            e.Graphics.DrawLine(myPen, Xpoints, Ypos, GridX, Ypos)
            GridY = Ypos
        Next Ypoints

    End Sub

    ''' <summary>
    ''' Draws the DAC curve only when DAC.ValidDAC is true and DAC.mode is at least 1. CurveSelect
    ''' 0–6 picks a set of dividers, and GD_DisplayDAC draws the same stored curve once per divider,
    ''' so a divider of 2 draws it at half its amplitude. Any other CurveSelect value draws nothing.
    ''' A failure anywhere is caught and shown as error 4000.
    ''' </summary>
    Public Sub GD_DrawDAC(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal DFD As DFDType)
        Try
            ' And rather than AndAlso, so both conditions are evaluated. Val turns a non-numeric
            ' mode into 0, which skips drawing.
            If DFD.DAC.ValidDAC And Val(DFD.DAC.mode.Value) >= 1 Then
                Dim DacCurveSet As Double = Val(DFD.DAC.CurveSelect.Value)
                If DacCurveSet = 0 Then
                    GD_DisplayDAC(DFD, sender, e, 1)
                ElseIf DacCurveSet = 1 Then
                    GD_DisplayDAC(DFD, sender, e, 1)
                    GD_DisplayDAC(DFD, sender, e, 2)
                    GD_DisplayDAC(DFD, sender, e, 4)
                ElseIf DacCurveSet = 2 Then
                    GD_DisplayDAC(DFD, sender, e, 1)
                    GD_DisplayDAC(DFD, sender, e, 2)
                    GD_DisplayDAC(DFD, sender, e, 5)
                ElseIf DacCurveSet = 3 Then
                    GD_DisplayDAC(DFD, sender, e, 1)
                    GD_DisplayDAC(DFD, sender, e, 1.25)
                    GD_DisplayDAC(DFD, sender, e, 2)
                    GD_DisplayDAC(DFD, sender, e, 3.25)
                ElseIf DacCurveSet = 4 Then
                    GD_DisplayDAC(DFD, sender, e, 1)
                    GD_DisplayDAC(DFD, sender, e, 1.25)
                ElseIf DacCurveSet = 5 Then
                    GD_DisplayDAC(DFD, sender, e, 1)
                    GD_DisplayDAC(DFD, sender, e, 2)
                ElseIf DacCurveSet = 6 Then
                    GD_DisplayDAC(DFD, sender, e, 1)
                    GD_DisplayDAC(DFD, sender, e, 3.25)
                End If
            End If
        Catch ex As Exception
            ' Errors are reported in a message box instead of being propagated, so one bad curve
            ' does not abort the rest of the paint.
            MsgBox(My.Resources.RS_ErrorCode & "4000 - Error Drawing DAC Curve")
        End Try
    End Sub
    ''' <summary>
    ''' Draws one DAC curve from DAC.DacCurveImage, plotting neighbouring columns count and count+1
    ''' as line segments over columns 0–250, so both arrays need at least 252 entries. Entries equal
    ''' to 2550 become −1 and any segment with a negative end is skipped. A segment whose two
    ''' minimum values both exceed 200 is off the top of the screen and restarts the curve. The
    ''' first visible segment after a restart uses the raw minimum, and later ones use the midpoint
    ''' of min and max divided by Divider. Colours come from the scheme foreground.
    ''' </summary>
    Private Sub GD_DisplayDAC(ByRef DFD As DFDType, ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Divider As Double)
        Dim DacPen As Pen = New Pen(Color.Blue)
        Dim BreakPen As Pen = New Pen(Color.Red)
        Dim DacBrush As SolidBrush = New SolidBrush(Color.Blue)
        Dim length As Integer
        Dim height As Integer
        Dim hf, wf As Double
        Dim AVGDelay As Boolean
        Dim myfont As Font
        Dim X, Y, X1, Y1, count As Integer

        ' sender is late-bound under Option Strict Off. Controls narrower than 350 px get a
        ' 6-point label, and wider ones get 10-point. The value is stored in the shared
        ' fontHeight, which GD_DrawGates later reuses.
        If sender.width < 350 Then
            fontHeight = 6
        Else
            fontHeight = 10
        End If

        myfont = New System.Drawing.Font("Arial", fontHeight, FontStyle.Bold)

        DacBrush.Color = GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 0))
        DacPen.Color = GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 0))

        count = sender.Height - (sender.Height * 0.05)

        ' Margins are recomputed from the control size here, so the curve does not depend on the
        ' grid having been drawn first, provided the same control is used.
        length = sender.Width * 0.8
        height = sender.Height * 0.85

        indent = (sender.Height - height) / 7
        XIndent = (sender.Width - length) / 2

        Dim minVals(0 To 255), maxVals(0 To 255) As DFDItemType

        ' 200 vertical units and 250 columns fill the plot. For example, height 340 gives hf 1.7
        ' px per unit, and length 400 gives wf 1.6 px per column.
        hf = height / 200
        wf = length / 250
        DacPen.Width = hf   ' Build Dac line size
        AVGDelay = False  ' reset start of dac value

        ' These names refer to the arrays stored in DFD.DAC.DacCurveImage, so the 2550-to-−1
        ' substitution below is written into those stored arrays.
        minVals = DFD.DAC.DacCurveImage.minVals
        maxVals = DFD.DAC.DacCurveImage.maxVals

        For count = 0 To 250
            ' Each pass checks both the current and the next entry, because the segment needs
            ' valid values at both ends.
            If minVals(count).Value = 2550 Then
                minVals(count).Value = -1
            End If
            If maxVals(count).Value = 2550 Then
                maxVals(count).Value = -1
            End If

            If minVals(count + 1).Value = 2550 Then
                minVals(count + 1).Value = -1
            End If
            If maxVals(count + 1).Value = 2550 Then
                maxVals(count + 1).Value = -1
            End If

            If (minVals(count).Value >= 0) And (maxVals(count).Value >= 0) And (minVals(count + 1).Value >= 0) And (maxVals(count + 1).Value >= 0) Then
                ' Both minimums above 200 means the curve is above the top of the screen here.
                ' Resetting AVGDelay makes the next visible segment start again from the raw
                ' minimum.
                If (minVals(count + 1).Value > 200) And (minVals(count).Value > 200) Then
                    AVGDelay = False
                Else
                    If AVGDelay = False Then
                        AVGDelay = True
                        Y = height - ((minVals(count).Value) * hf)
                        Y1 = height - ((minVals(count + 1).Value) * hf)
                    Else
                        ' Midpoint of min and max scaled by Divider, measured up from the bottom.
                        ' With height 340, hf 1.7, min = max = 100 and Divider 2: 100/2 = 50 units
                        ' gives Y = 340 − 85 = 255, drawn at 255 + indent.
                        Y = height - (((Val(minVals(count).Value) + Val(maxVals(count).Value)) / 2 / Divider) * hf)
                        Y1 = height - (((Val(minVals(count + 1).Value) + Val(maxVals(count + 1).Value)) / 2 / Divider) * hf)
                    End If

                    ' A segment is considered only if one end lies below the top. A start below
                    ' the bottom is pinned to the bottom when the end is on screen, and a start
                    ' above the top is pinned to the top when the end is below it. Drawing then
                    ' needs both ends above the bottom.
                    If (Y > 0) Or (Y1 > 0) Then
                        If Y > height And Y1 < height Then Y = height
                        If Y < 0 And Y1 > 0 Then Y = 0
                        If Y < height And Y1 < height Then
                            X = count * wf + XIndent
                            X1 = (count + 1) * wf + XIndent
                            ' The pen width is reset to one column width for every segment, which
                            ' replaces the hf width set before the loop.
                            DacPen.Width = wf
                            e.Graphics.DrawLine(DacPen, X, Y + indent, X1, Y1 + indent)
                        End If
                    End If
                    ' The "DAC" label sits at the left margin on the bottom line. It is redrawn at
                    ' the same spot for every visible segment.
                    e.Graphics.DrawString("DAC", myfont, DacBrush, CSng(XIndent / 8), height)
                End If
            End If
        Next count
        ' Pens, brushes and the font hold GDI handles, so they are released here rather than left
        ' for finalisation.
        DacPen.Dispose()
        BreakPen.Dispose()
        DacBrush.Dispose()
        myfont.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the recorded waveform from ALog, one vertical stroke per column 0–250, running from
    ''' the column's maximum to its minimum. It then writes the start (CAL.Delay) and end (Delay +
    ''' Range) of the horizontal scale under the grid's left and right edges. The text rows are
    ''' computed from GridY, so the grid must already be drawn. PenColor "None" uses the scheme's
    ''' waveform colour, and any other name goes through GD_GetColor.
    ''' </summary>
    Public Sub GD_DrawWaveforms(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal DFD As DFDType, Optional ByVal PenColor As String = "None")
        Dim butpres As Integer
        Dim wvcount As Integer
        Dim Xval, Y, Y1 As Integer
        Dim height, length As Integer
        Dim hf, wf As Double
        Dim count As Integer
        Dim Message As String
        Dim fndSize As Integer
        Dim AScanBrush As SolidBrush
        Dim myfont As New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        Dim BreakPen As Pen

        Dim FinalDir As String = Application.UserAppDataPath

        'Width of line
        Dim LEPen As New Pen(Color.Red)
        Dim RFpen As New Pen(Color.Red)

        ' Margins are recomputed from this control, matching the grid routine's 80%/85% layout.
        length = sender.Width * 0.8
        height = sender.Height * 0.85

        ' The 350 threshold is tested here against the drawn height, not the control width, so
        ' this routine can pick a different size than the curve routines.
        If height < 350 Then
            fontHeight = 6
        Else
            fontHeight = 10
        End If

        Dim PromptFont As New Font("Arial", fontHeight, FontStyle.Regular)
        ' BarrFont first refers to the prompt font, whose size sets TextLine2Offset. It is later
        ' switched to the 7-point font for the scale numbers.
        Dim BarrFont As Font = PromptFont


        indent = (sender.Height - height) / 7
        XIndent = (sender.Width - length) / 2

        ' The text rows sit just below the grid bottom left in GridY by the grid routine.
        TextLine1Offset = GridY + (indent + 1)
        TextLine2Offset = CInt(GridY + ((indent * 2) + BarrFont.Size))

        hf = height / 200
        wf = length / 250

        LEPen.DashStyle = Drawing2D.DashStyle.Solid
        ' Half a pixel wider than the wf column spacing, so neighbouring strokes meet without
        ' gaps.
        LEPen.Width = wf + 0.5  'Calculate pen width
        If PenColor = "None" Then
            LEPen.Color = GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 1))
        Else
            LEPen.Color = GD_GetColor(PenColor)
        End If

        For count = 0 To 250

            ' A zero maximum is raised to 1, so an empty column still draws a one-unit stroke at
            ' the baseline.
            If DFD.ALog.maxVals(count).Value = 0 Then
                DFD.ALog.maxVals(count).Value = 1
            End If

            If (DFD.ALog.maxVals(count).Value >= 0) Then
                ' The value is measured up from the grid bottom at height + indent. With height
                ' 340, indent 9 and hf 1.7, a value of 100 gives y = 349 − 170 = 179, and 200
                ' reaches the top at 9.
                Y = (height + indent) - (DFD.ALog.maxVals(count).Value * hf)
            End If

            ' A negative minimum or maximum leaves Y or Y1 at the previous column's value (0
            ' before the first), so that end of the stroke repeats the last position.
            If (DFD.ALog.minVals(count).Value >= 0) Then
                Y1 = (height + indent) - (DFD.ALog.minVals(count).Value * hf)
                If Y1 > (height + indent) Then
                End If
            End If

            ' Column x is the margin plus count·wf. With wf 1.6 and XIndent 50, column 250 lands
            ' at 450, the grid's right edge.
            Xval = (count * wf) + XIndent

            e.Graphics.DrawLine(LEPen, Xval, Y, Xval, Y1)
        Next count

        Dim string1, string2, string3, string4 As String

        AScanBrush = New SolidBrush(Color.Black)
        AScanBrush.Color = GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 0))
        BarrFont = myfont
        string4 = DFD.Notes.Label.Value ' DFD Note


        Dim Spacing As Integer = CInt(length / 8)

        'Display cal details
        string2 = DFD.CAL.Delay.Value
        ' The start of the scale is drawn 10 px left of the grid's left edge on the first text
        ' row.
        e.Graphics.DrawString(string2, BarrFont, AScanBrush, CInt(XIndent - 10), CInt(TextLine1Offset))  'from
        ' The end of the scale is Delay + Range as a number. For example, delay "10" and range
        ' "50" give "60", drawn 10 px left of the right edge.
        string1 = CType(Val(DFD.CAL.Range.Value) + Val(DFD.CAL.Delay.Value), String)
        e.Graphics.DrawString(string1, BarrFont, AScanBrush, CInt((length + XIndent) - 10), CInt(TextLine1Offset)) 'to


    End Sub

    ''' <summary>
    ''' Draws a black B-scan frame with a white dotted outline, then overlays the thickness bars
    ''' from BSPointArray. The frame's height is length / 3.125, so a 500 px wide control gives a
    ''' 400 × 128 frame, with indent = (control height − 128) / 7. It first writes "0" into
    ''' VIDEO.Colour of element 0 of the module-level DFD array. sender must be a PictureBox at run
    ''' time, because it is passed on where one is required.
    ''' </summary>
    Public Sub GD_DrawTMBScanGrid(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim h, tickPointy, length, width, YWidth, Xpos, Ypos As Integer
        Dim myPen As Pen
        Dim hf As Double
        Dim index As Integer

        DFD(0).VIDEO.Colour.Value = "0"
        index = Val(SelectedNode)
        hf = 3.125
        ' Unlike the graticule, the frame height follows the width (length / 3.125), not the
        ' control height.
        length = sender.Width * 0.8
        h = length / hf
        myPen = New Pen(Color.Black)
        myPen.Color = Color.White
        indent = (sender.Height - h) / 7
        XIndent = (sender.Width - length) / 2

        myPen.DashStyle = Drawing2D.DashStyle.Dot

        e.Graphics.Clear(Color.Black)
        ' Create points that define line.
        width = sender.Width - boarder
        YWidth = sender.Height - (sender.Height / 10) - boarder
        ' Draw line to screen.
        Dim Xpoints As Integer
        For Xpoints = XIndent To length + XIndent + 5 Step CShort(length / 10)
            myPen.DashStyle = Drawing2D.DashStyle.Dot
            tickPointy = (h) * 0.02
            ' Only the first and last vertical lines are drawn. With step 40 and length 400 the
            ' threshold is 400 + 50 + 5 − 40 = 415, so x = 450 qualifies and 410 does not. GridX
            ' still records every x visited, so it ends at the right edge.
            If Xpoints = XIndent Or Xpoints >= length + XIndent + 5 - CShort(length / 10) Then
                e.Graphics.DrawLine(myPen, Xpoints, Ypos + indent, Xpoints, Ypos + indent + h + tickPointy)
                myPen.DashStyle = Drawing2D.DashStyle.Solid
                e.Graphics.DrawLine(myPen, Xpoints, Ypos + indent + h + (tickPointy * 2), Xpoints, Ypos + indent + h + (tickPointy * 3))
                GridY = Ypos + h
            End If
            GridX = Xpoints  'Store the X position of the last drawn point
        Next Xpoints

        myPen.DashStyle = Drawing2D.DashStyle.Dot

        Xpoints = XIndent
        ' Top and bottom borders complete the rectangle. GridY is then set to the bottom border,
        ' which the bar routine reads.
        e.Graphics.DrawLine(myPen, Xpoints, indent, GridX, indent)
        e.Graphics.DrawLine(myPen, Xpoints, indent + h, GridX, indent + h)
        GridY = indent + h
        ' sender is declared as Object, and Option Strict Off lets it pass as a PictureBox. Any
        ' other type fails when the call is made.
        GD_DisplayThicknessBScan(sender, e)

    End Sub

    ''' <summary>
    ''' Draws the same B-scan frame as GD_DrawTMBScanGrid, but takes its colours from
    ''' BScan.VIDEO.Colour and draws it on TargetView. It then overlays thickness bars from
    ''' BSPointArray when DisplayType is 1, or the stored scan in BScan when it is 2 (the default).
    ''' Other DisplayType values leave only the frame. It also writes "0" into element 0 of the
    ''' module DFD array's colour.
    ''' </summary>
    Public Sub GD_DrawBScanGrid(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal TargetView As PictureBox, ByVal BScan As T_BScanStore, Optional ByVal DisplayType As Integer = 2)
        Dim h, tickPointy, length, width, YWidth, Xpos, Ypos As Integer
        Dim myPen As Pen
        Dim hf As Double
        Dim index As Integer

        DFD(0).VIDEO.Colour.Value = "0"
        index = Val(SelectedNode)
        hf = 3.125

        length = TargetView.Width * 0.8
        h = length / hf

        myPen = New Pen(Color.Black)
        ' Foreground and background both come from the B-scan's own scheme row, so it must convert
        ' to 0–8.
        myPen.Color = GD_GetColor(DFD_Screen_Colour(BScan.VIDEO.Colour.Value, 0))

        indent = (TargetView.Height - h) / 7
        XIndent = (TargetView.Width - length) / 2

        myPen.DashStyle = Drawing2D.DashStyle.Dot
        e.Graphics.Clear(GD_GetColor(DFD_Screen_Colour(BScan.VIDEO.Colour.Value, 2)))       ' Create points that define line.
        width = TargetView.Width - boarder
        YWidth = TargetView.Height - (TargetView.Height / 10) - boarder
        ' Draw line to screen.
        Dim Xpoints As Integer
        For Xpoints = XIndent To length + XIndent + 5 Step CShort(length / 10)
            myPen.DashStyle = Drawing2D.DashStyle.Dot
            tickPointy = (h) * 0.02
            ' The same first-and-last test as in GD_DrawTMBScanGrid, so only the two side borders
            ' are drawn while GridX tracks the right edge.
            If Xpoints = XIndent Or Xpoints >= length + XIndent + 5 - CShort(length / 10) Then
                e.Graphics.DrawLine(myPen, Xpoints, Ypos + indent, Xpoints, Ypos + indent + h + tickPointy)
                myPen.DashStyle = Drawing2D.DashStyle.Solid
                e.Graphics.DrawLine(myPen, Xpoints, Ypos + indent + h + (tickPointy * 2), Xpoints, Ypos + indent + h + (tickPointy * 3))
                GridY = Ypos + h
            End If
            GridX = Xpoints  'Store the X position of the last drawn point
        Next Xpoints

        myPen.DashStyle = Drawing2D.DashStyle.Dot
        Xpoints = XIndent
        e.Graphics.DrawLine(myPen, Xpoints, indent, GridX, indent)
        e.Graphics.DrawLine(myPen, Xpoints, indent + h, GridX, indent + h)
        GridY = indent + h

        If DisplayType = 1 Then
            GD_DisplayThicknessBScan(sender, e)
        ElseIf DisplayType = 2 Then
            GD_DisplayBScanFull(sender, e, BScan)
        End If

    End Sub
    ''' <summary>
    ''' Draws a single horizontal TCG marker when TCG.ValidTCG is true and TCG.mode is at least 1.
    ''' The line runs from the first to the last curve point's x, CurveX(1) to CurveX(NumPoints), at
    ''' 40 units below the top, using 1-based curve indexes. Width and height come from GridX and
    ''' GridY, so the grid must be drawn first in the same paint. Failures show error 4002.
    ''' </summary>
    Public Sub GD_DrawTCG(ByRef DFD As DFDType, ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim count As Integer
        Dim AVGvalEnd As Integer
        Dim AVGvalStart As Integer

        Dim AVGPen As New Pen(Color.DarkSlateBlue)
        Dim BreakPen As Pen = New Pen(Color.Red)
        Dim AVGBrush As SolidBrush = New SolidBrush(Color.White)
        Dim height As Integer
        Dim length As Integer
        Dim hf As Double
        Dim wf As Double
        Dim counter As Integer
        Dim AVGYVal As Integer
        Dim AVGxStart As Integer
        Dim AVGxEnd As Integer

        If sender.width < 350 Then
            fontHeight = 6
        Else
            fontHeight = 10
        End If

        Dim myfont As New System.Drawing.Font("Arial", fontHeight, FontStyle.Bold)

        Try
            ' The grid's right edge minus the left margin gives the plot width, and the grid's
            ' bottom (including the top margin) is used as the height.
            length = GridX - XIndent
            height = GridY

            hf = height / 200
            wf = length / 250
            AVGBrush.Color = GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 0))

            If DFD.TCG.ValidTCG And Val(DFD.TCG.mode.Value) >= 1 Then

                ' 40 of the 200 units measured down from the top margin. With GridY 349 and indent
                ' 9: hf 1.745, and 1.745 × 40 + 9 gives y 79.
                AVGYVal = (hf * 40) + indent
                'Draws the line at 40% of graticule 
                AVGxStart = DFD.TCG.CurvesPoints.CurveX(1) * wf + XIndent
                ' CurveX values are in columns (0–250) and are scaled by wf and shifted by XIndent
                ' to reach pixels.
                AVGxEnd = DFD.TCG.CurvesPoints.CurveX(DFD.TCG.CurvesPoints.NumPoints.Value) * wf + XIndent

                AVGPen.EndCap = Drawing2D.LineCap.Round
                AVGPen.StartCap = Drawing2D.LineCap.Round
                AVGPen.Width = 3

                e.Graphics.DrawLine(AVGPen, AVGxStart, AVGYVal, AVGxEnd, AVGYVal)
                ' The "TCG" label is drawn at the left margin on the grid's bottom line.
                e.Graphics.DrawString("TCG", myfont, AVGBrush, CSng(XIndent / 8), height)
            End If
        Catch ex As Exception
            MsgBox(My.Resources.RS_ErrorCode & "4002 - Error Drawing TCG")
        End Try
    End Sub
    ''' <summary>
    ''' Draws the AVG curve when AVG.mode contains the digit 5 or 3 anywhere in its text. A value
    ''' such as "13" therefore also qualifies. The curve plots the midpoint of min and max of
    ''' AvgCurveImage for neighbouring columns 1–251, so the arrays need at least 252 entries.
    ''' Segments with a negative end are skipped, and columns where both min and max exceed 200 are
    ''' treated as off the top. Margins are recomputed from this control, and failures show error
    ''' 4001.
    ''' </summary>
    Public Sub GD_DrawAVG(ByRef DFD As DFDType, ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim AVGPen As Pen = New Pen(Color.Lime)
        Dim BreakPen As Pen = New Pen(Color.Red)
        Dim AVGBrush As SolidBrush = New SolidBrush(Color.Lime)
        Dim height As Integer
        Dim length As Integer
        Dim hf As Double
        Dim wf As Double
        Dim counter As Integer
        Dim AVGvalEnd As Integer
        Dim AVGvalStart As Integer
        Dim AVGYValStart As Integer
        Dim AVGYValEnd As Integer
        Dim AVGxStart As Integer
        Dim AVGxEnd As Integer
        Dim AVGDelay As Boolean
        Dim myfont As Font

        AVGBrush.Color = GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 0))
        AVGPen.Color = GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 0))

        length = sender.Width * 0.8
        height = sender.Height * 0.85

        indent = (sender.Height - height) / 7
        XIndent = (sender.Width - length) / 2


        hf = height / 200
        wf = length / 250

        Try
            If sender.width < 350 Then
                fontHeight = 6
            Else
                fontHeight = 10
            End If

            myfont = New System.Drawing.Font("Arial", fontHeight, FontStyle.Bold)

            ' InStr with a binary compare returns the 1-based position of the digit, or 0 when it
            ' is absent.
            If (InStr(DFD.AVG.mode.Value, "5", CompareMethod.Binary) > 0) Or (InStr(DFD.AVG.mode.Value, "3", CompareMethod.Binary) > 0) Then
                AVGDelay = False
                For counter = 1 To 250

                    If DFD.AVG.AvgCurveImage.minVals(counter).Value >= 0 And DFD.AVG.AvgCurveImage.maxVals(counter).Value >= 0 And DFD.AVG.AvgCurveImage.minVals(counter + 1).Value >= 0 And DFD.AVG.AvgCurveImage.maxVals(counter + 1).Value >= 0 Then

                        ' Here the test is on min and max at the same column, whereas
                        ' GD_DisplayDAC tests the minimums of both columns.
                        If (DFD.AVG.AvgCurveImage.minVals(counter).Value > 200) And (DFD.AVG.AvgCurveImage.maxVals(counter).Value > 200) Then
                            AVGDelay = False
                        Else
                            If AVGDelay = False Then
                                AVGDelay = True
                                ' Either branch gives the midpoint of min and max measured up from
                                ' the bottom. For example, height 340, hf 1.7 and min 80, max 120
                                ' give a midpoint of 100 and y = 340 − 170 = 170, drawn at 170 +
                                ' indent. AVGYValEnd belongs to the left column and AVGYValStart
                                ' to the right one.
                                AVGYValEnd = height - ((Val(DFD.AVG.AvgCurveImage.minVals(counter).Value) + Val(DFD.AVG.AvgCurveImage.maxVals(counter).Value)) / 2 * hf)
                                AVGYValStart = height - ((Val(DFD.AVG.AvgCurveImage.minVals(counter + 1).Value) + Val(DFD.AVG.AvgCurveImage.maxVals(counter + 1).Value)) / 2 * hf)
                            Else
                                AVGYValEnd = height - ((Val(DFD.AVG.AvgCurveImage.minVals(counter).Value) + Val(DFD.AVG.AvgCurveImage.maxVals(counter).Value)) / 2 * hf)
                                AVGYValStart = height - ((Val(DFD.AVG.AvgCurveImage.minVals(counter + 1).Value) + Val(DFD.AVG.AvgCurveImage.maxVals(counter + 1).Value)) / 2 * hf)
                            End If

                            ' The same clamping as the DAC curve: pin a start below the bottom or
                            ' above the top when the other end is on screen, then draw only if
                            ' both ends are above the bottom.
                            If (AVGYValEnd > 0) Or (AVGYValStart > 0) Then
                                If AVGYValEnd > height And AVGYValStart < height Then
                                    AVGYValEnd = height
                                End If
                                If AVGYValEnd < 0 And AVGYValStart > 0 Then
                                    AVGYValEnd = 0
                                End If
                                If AVGYValEnd < height And AVGYValStart < height Then
                                    AVGxEnd = counter * wf + XIndent
                                    AVGxStart = (counter + 1) * wf + XIndent
                                    AVGPen.Width = 2
                                    e.Graphics.DrawLine(AVGPen, AVGxEnd, AVGYValEnd + indent, AVGxStart, AVGYValStart + indent) ' The graph should start from the 0 indent point but moved down - "indent" pixels
                                End If
                            End If
                            ' The "AVG" label is drawn at the left margin on the bottom line, once
                            ' per visible segment.
                            e.Graphics.DrawString("AVG", myfont, AVGBrush, CSng(XIndent / 8), height)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(My.Resources.RS_ErrorCode & "4001 - Error Drawing AVG Curve")
        End Try
    End Sub
    ''' <summary>
    ''' Draws gate 1 and gate 2 as horizontal lines across the part of the screen they cover, each
    ''' numbered 20 px above its line. It uses GridX and GridY from the grid routine and the shared
    ''' fontHeight set by whichever routine last sized a font. A gate is drawn when its State is
    ''' non-zero, or for both gates when MEAS.mode is 2. Failures show error 4000.
    ''' </summary>
    Public Sub GD_DrawGates(ByVal DFD As DFDType, ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim count As Integer
        Dim Delay, ScopeLength As Double
        Dim StartA, EndA As Double
        Dim Abs_Width As Single
        Dim ScreenHeight, BastartX, BaseWidth, Bat, BaEnd, YCoord As Integer

        Dim GatePen As Pen = New Pen(Color.DodgerBlue)
        Dim BreakPen As Pen = New Pen(Color.Red)

        Dim fon As Font = New Font("Arial", fontHeight, FontStyle.Bold)
        Dim Gatebrush As SolidBrush = New SolidBrush(Color.Chocolate)
        Gatebrush.Color = GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 0))  'set colour of gates

        GatePen.Color = GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 0))  'set colour of gates
        Dim length, height As Integer
        length = GridX - XIndent
        height = GridY

        Dim hf1, Wf1 As Double

        ' Both factors come from the grid geometry. With GridX 450, XIndent 50 and GridY 349: Wf1
        ' = 1.6 px per column and hf1 = 1.745 px per unit.
        hf1 = height / 200
        Wf1 = length / 250

        Try
            Delay = Val(DFD.CAL.Delay.Value)
            ' The visible span runs from Delay to Delay + Range, and gate positions outside it are
            ' clamped below.
            ScopeLength = Val(DFD.CAL.Delay.Value) + Val(DFD.CAL.Range.Value)
            GatePen.Width = 3
            For count = 0 To 1
                ' In mode 2 both passes run regardless of gate state.
                If (Val(DFD.GATE(count).State.Value) <> 0) Or (Val(DFD.MEAS.mode.Value) = 2) Then  ' Only continue if at least one gate drawn.

                    ' Draw Gate
                    If count = 1 And Val(DFD.MEAS.mode.Value) = 2 Then
                        ' For the second gate in mode 2, the positions carry over from gate 0. Its
                        ' start moves right by MEAS.Blanking percent of gate 0's width, and its
                        ' end stays the same. For example, start 20, end 50 and blanking 10 give a
                        ' new start of 23.
                        Abs_Width = (EndA - StartA) * Val(DFD.MEAS.Blanking.Value) / 100
                        StartA += Abs_Width
                    Else
                        StartA = Val(DFD.GATE(count).Start.Value)
                        EndA = StartA + Val(DFD.GATE(count).Width.Value)
                    End If

                    'Set Gate Y coord
                    If count = 1 And Val(DFD.MEAS.mode.Value) = 2 Then
                        ' For the second gate in mode 2 the level is 5 units below the first
                        ' gate's, so the two lines stay apart.
                        ScreenHeight = ScreenHeight - 5
                    ElseIf Val(DFD.AMP.Detector.Value) = 3 Then
                        ' Detector 3 offsets the level by 100 units. Otherwise the level is
                        ' doubled onto the 200-unit scale, so a level of 50 gives 100 units, which
                        ' is half height.
                        ScreenHeight = 100 + Val(DFD.GATE(count).Level.Value)
                    Else
                        ScreenHeight = 2 * Val(DFD.GATE(count).Level.Value)
                    End If

                    'Work out Gate Start as a proportion of screen width
                    If StartA < Delay Then
                        BastartX = 0
                    Else
                        ' Start in columns is 250·(start − delay)/range. With delay 0 and range
                        ' 100, a start of 20 gives column 50, and a start before the delay is
                        ' pinned to column 0.
                        BastartX = ((250 / (ScopeLength - Delay)) * (StartA - Delay))
                    End If

                    'Work out Gate End as a proportion of screen width
                    If EndA > ScopeLength Then
                        ' An end beyond the visible span is pinned to column 250. Otherwise, with
                        ' delay 0, range 100 and end 50, the end is column 125.
                        BaseWidth = 250
                    Else
                        BaseWidth = ((250 / (ScopeLength - Delay)) * (EndA - Delay))
                    End If

                    ' With level 50, YCoord = 100 × 1.745 = 174.5, which converts to 174. The line
                    ' is then drawn at y = 349 − 174 = 175, from x 130 to 250 for the example
                    ' gate.
                    YCoord = ScreenHeight * hf1
                    Bat = BastartX * Wf1 + XIndent
                    BaEnd = BaseWidth * Wf1 + XIndent

                    e.Graphics.DrawLine(GatePen, Bat, height - YCoord, BaEnd, height - YCoord)
                    e.Graphics.DrawString(CType((count + 1), String), fon, Gatebrush, Bat, height - YCoord - 20)
                    ' When gate 1's State is 3, a full-width line is also drawn at the current
                    ' gate's level. This happens on both passes when both gates are shown.
                    If Val(DFD.GATE(0).State.Value) = 3 Then   'mode for tracking gate
                        e.Graphics.DrawLine(GatePen, 0 + XIndent, height - YCoord, length + XIndent, height - YCoord)
                    End If
                End If
            Next count
        Catch ex As Exception
            MsgBox(My.Resources.RS_ErrorCode & "4000 - Error Drawing Gates")
        End Try


    End Sub
    ''' <summary>
    ''' Writes the measurement readouts under the grid and fills in the HUD box. The model type is
    ''' looked up from DFD.Serial, and MEAS.mode then chooses a layout. Each layout places symbols
    ''' (Wingdings) and values along the second text row at multiples of Tinset, an eighth of GridX,
    ''' and leaves the HUD text in myunits with a symbol in trigtext. Display_HUD is called only
    ''' when the model's HUD code is above 0. Any failure, such as an out-of-range units index or a
    ''' non-numeric value passed to CDbl, is caught and shown as error 4005.
    ''' </summary>
    Public Sub GD_DrawLabels(ByVal DFD As DFDType, ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Units and KeffHeightMode hold the same four labels in different orders. The first is
        ' indexed by MEAS.HeightMode and the second by MEAS.KHeightMode, so the same number can
        ' give different labels.
        Dim Units() As String = {"dB", "%FSH", "%REF", "ERS"}
        Dim KeffHeightMode() As String = {"%FSH", "dB", "%REF", "ERS"}

        Dim Tinset, relativeXstart As Integer
        Dim myfont As Font

        Dim angle, dx, depth, height, offset, thickness As Single
        Dim TextLine1, TextLine2, textline3, Textline4 As String
        Dim trigtext As String = ""

        Dim GateBrush, BackBrush As SolidBrush
        Dim FontPen As New Pen(GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 0)))

        Dim padding As Integer

        GateBrush = New SolidBrush(Color.Blue)
        BackBrush = New SolidBrush(GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 2)))
        ' With GridX 450, Tinset is 56 px, and readouts are placed at 1×, 2×, … 8× that.
        Tinset = GridX / 8


        GateBrush.Color = GD_GetColor(DFD_Screen_Colour(DFD.VIDEO.Colour.Value, 0))  'set colour of gates
        relativeXstart = GridX - 10
        Dim relativeYstart As Integer
        relativeYstart = GridY
        Dim myunits As String = ""


        Dim DrawWidth As Integer = 150
        Dim DrawHeight As Integer = 40

        Dim gateRectangle As Rectangle = New Rectangle(GridX - DrawWidth + 1, indent + 1, DrawWidth - 2, DrawHeight - 2)
        Dim outerGateRectangle As Rectangle = New Rectangle(GridX - DrawWidth, indent, DrawWidth, DrawHeight)

        Dim locUnits() As String = {"mm", "in"}

        Try

            'Set the size of the Font based on the screen size..
            If relativeYstart < 350 Then
                fontHeight = 6
            Else
                fontHeight = 10
            End If

            myfont = New System.Drawing.Font("Arial", fontHeight, FontStyle.Regular)
            Dim mySymbolFont As Font = New System.Drawing.Font("Wingdings", fontHeight, FontStyle.Regular)


            'Set the Global Y coords for drawing text later
            TextLine1Offset = GridY + (indent + 1)
            ' The rows are recomputed from GridY with this font, so the grid must be drawn first.
            TextLine2Offset = CInt(GridY + ((indent * 2) + myfont.Size))

            'Work out Model type before drawing the screen
            FileModel = Get_UnitDetails_FullString(DFD.Serial.Value).ModelType

            If FileModel = 1 Then
                Select Case Val(DFD.MEAS.mode.Value)

                    Case MEASMODE_MON

                    Case MEASMODE_DEPTH
                        ' A zero distance is shown as dashes, and a height of 255 or more is shown
                        ' as dashes.
                        Dim distance As String = DFD.MEAS.Distance.Value
                        Dim heightText As String = DFD.MEAS.height.Value
                        If Val(Trim(DFD.MEAS.Distance.Value)) = 0 Then distance = "------ "
                        If Val(Trim(DFD.MEAS.height.Value)) >= 255 Then heightText = "------ "

                        ' locUnits is indexed by Val(UTILS.Units), so 0 gives "mm" and 1 gives
                        ' "in". Any other value throws and lands in the handler.
                        myunits = "D: " & distance & locUnits(Val(DFD.UTILS.Units.Value))
                        myunits = myunits & "  H: " & heightText & "%"

                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 3), TextLine2Offset)
                        ' Chooses the HUD text for depth mode. Every branch except HUD_DIST shows
                        ' dashes when the height is 255. Codes 9 and 10 show the AVG ERS value
                        ' with length units, and unmatched codes keep the readout text built
                        ' above.
                        Select Case Val(DFD.MEAS.Hud.Value)
                            Case HUD_DIST
                                If Val(Trim(DFD.MEAS.Distance.Value)) = 0 Then
                                    myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                                Else
                                    myunits = DFD.MEAS.Distance.Value & locUnits(Val(DFD.UTILS.Units.Value))
                                End If
                                trigtext = ""

                            Case HUD_DIST_BP
                                If Val(Trim(DFD.MEAS.height.Value)) = 255 Then
                                    myunits = "------ " & Units(DFD.MEAS.HeightMode.Value)
                                Else
                                    myunits = "H:" & DFD.MEAS.height.Value & Units(DFD.MEAS.HeightMode.Value)
                                End If
                                trigtext = ""

                            Case HUD_DIST_SD
                                If Val(Trim(DFD.MEAS.height.Value)) = 255 Then
                                    myunits = "------ " & Units(DFD.MEAS.HeightMode.Value)
                                Else
                                    myunits = DFD.MEAS.Distance.Value & locUnits(Val(DFD.UTILS.Units.Value))
                                End If
                                trigtext = ""

                            Case HUD_Height
                                If Val(Trim(DFD.MEAS.height.Value)) = 255 Then
                                    myunits = "------ " & Units(DFD.MEAS.HeightMode.Value)
                                Else
                                    myunits = "H:" & DFD.MEAS.height.Value & Units(DFD.MEAS.HeightMode.Value)
                                End If
                                trigtext = ""

                            Case 9
                                If Val(Trim(DFD.MEAS.height.Value)) = 255 Then
                                    myunits = "------ " & Units(DFD.MEAS.HeightMode.Value)
                                Else
                                    myunits = "ERS :" & DFD.AVG.ERS.Value & locUnits(Val(DFD.UTILS.Units.Value))
                                End If
                                trigtext = ""

                            Case 10
                                If Val(Trim(DFD.MEAS.height.Value)) = 255 Then
                                    myunits = "------ " & Units(DFD.MEAS.HeightMode.Value)
                                Else
                                    myunits = "ERS :" & DFD.AVG.ERS.Value & locUnits(Val(DFD.UTILS.Units.Value))
                                End If
                                trigtext = ""

                        End Select

                    ' Trim(": ") leaves just ":", so a distance of 12.5 in mm gives
                    ' "D(E-E):12.5mm".
                    Case MEASMODE_E2E
                        myunits = ""
                        myunits = "D(E-E)" & Trim(": ") & DFD.MEAS.Distance.Value & locUnits(Val(DFD.UTILS.Units.Value))
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 3), TextLine2Offset)


                        ' With a HUD code above 0 the HUD shows only the distance and units, and
                        ' no symbol is set, so trigtext stays empty.
                        If Val(DFD.MEAS.Hud.Value) = 0 Then

                        Else
                            'Cursor trig symbol
                            myunits = ""
                            myunits = DFD.MEAS.Distance.Value & locUnits(Val(DFD.UTILS.Units.Value))

                        End If


                    Case MEASMODE_TRIG

                        ' The angle is in degrees and is converted to radians. Depth is the cosine
                        ' part of the distance, and height is the sine part minus the offset. For
                        ' angle 60, distance 50 and offset 5: depth 25, height 43.30 − 5 = 38.30.
                        angle = (Val(DFD.MEAS.Angle.Value) * Math.PI) / 180
                        dx = CSng(Val(DFD.MEAS.Distance.Value))
                        thickness = Val(DFD.MEAS.Thick.Value)
                        offset = Val(DFD.MEAS.Offset.Value)

                        depth = (Math.Cos(angle) * dx) 'depth
                        height = Math.Sin(angle) * dx - offset 'height

                        'Foldback corrections for dept
                        If depth > 5 * thickness Then
                            depth = 0
                        ElseIf depth > 4 * thickness Then
                            depth = depth - 4 * thickness
                        ElseIf depth > 3 * thickness Then
                            depth = 4 * thickness - depth
                        ElseIf depth > 2 * thickness Then
                            depth = depth - 2 * thickness
                        ElseIf depth > thickness Then
                            depth = 2 * thickness - depth
                        End If

                        ' Each readout is a Wingdings symbol followed by its value one Tinset to
                        ' the right. The distance, height, depth and amplitude readouts alternate
                        ' along the row up to 8×Tinset.
                        e.Graphics.DrawString("æ", mySymbolFont, GateBrush, CSng(Tinset * 1), CSng(TextLine2Offset))
                        If dx = 0 Then
                            myunits = ": -------"
                        Else
                            myunits = ": " & CStr(Format(dx, "0.000"))
                        End If
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 2), CSng(TextLine2Offset))

                        e.Graphics.DrawString("à", mySymbolFont, GateBrush, CSng(Tinset * 3), CSng(TextLine2Offset))
                        If dx = 0 Then
                            myunits = ": -------"
                        Else
                            myunits = ": " & CStr(Format(height, "0.000"))
                        End If
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 4), CSng(TextLine2Offset))

                        e.Graphics.DrawString("â", mySymbolFont, GateBrush, CSng(Tinset * 5), CSng(TextLine2Offset))
                        If dx = 0 Then
                            myunits = ": -------"
                        Else
                            myunits = ": " & CStr(Format(depth, "0.000"))
                        End If
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 6), CSng(TextLine2Offset))

                        e.Graphics.DrawString("H: ", myfont, GateBrush, CSng(Tinset * 7), CSng(TextLine2Offset))
                        ' CDbl, unlike Val, throws on empty or non-numeric text. That failure ends
                        ' the label drawing through the handler.
                        If CDbl(DFD.MEAS.height.Value) = 0 Then
                            myunits = ": -------"
                        Else
                            ' The "%" format multiplies by 100, so dividing by 100 first shows the
                            ' stored value unchanged. A height of "50" gives ": 50.000%".
                            myunits = ": " & CStr(Format(Val(DFD.MEAS.height.Value) / 100, "0.000%"))
                        End If
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 8), CSng(TextLine2Offset))

                        ' Trig HUD codes come in pairs that show the same text: 1 and 3 height, 2
                        ' and 4 amplitude, 5 and 6 depth, 7 and 8 distance, 9 and 10 ERS. Any zero
                        ' distance gives dashes instead.
                        If CDbl(DFD.MEAS.Hud.Value) = 1 Then
                            If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                            Else
                                myunits = Format(height, "0.000") & locUnits(Val(DFD.UTILS.Units.Value))
                            End If
                            trigtext = "à"

                        ElseIf CDbl(DFD.MEAS.Hud.Value) = 2 Then
                            If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                            Else
                                myunits = "H :" & Format(Val(DFD.MEAS.height.Value) / 100, "0.000%")
                            End If
                            trigtext = ""

                        ElseIf CDbl(DFD.MEAS.Hud.Value) = 3 Then
                            If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                            Else
                                myunits = Format(height, "0.000") & locUnits(Val(DFD.UTILS.Units.Value))
                            End If
                            trigtext = "à"

                        ElseIf CDbl(DFD.MEAS.Hud.Value) = 4 Then
                            If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                            Else
                                myunits = "H :" & Format(Val(DFD.MEAS.height.Value) / 100, "0.000%")
                            End If
                            trigtext = ""

                        ElseIf CDbl(DFD.MEAS.Hud.Value) = 5 Then
                            If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                            Else
                                myunits = Format(depth, "0.000") & locUnits(Val(DFD.UTILS.Units.Value))
                            End If
                            trigtext = "â"

                        ElseIf CDbl(DFD.MEAS.Hud.Value) = 6 Then
                            If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                            Else
                                myunits = Format(depth, "0.000") & locUnits(Val(DFD.UTILS.Units.Value))
                            End If
                            trigtext = "â"
                        ElseIf CDbl(DFD.MEAS.Hud.Value) = 7 Then
                            If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                            Else
                                myunits = dx & locUnits(Val(DFD.UTILS.Units.Value))
                            End If
                            trigtext = "æ"

                        ElseIf CDbl(DFD.MEAS.Hud.Value) = 8 Then
                            If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                            Else
                                myunits = dx & locUnits(Val(DFD.UTILS.Units.Value))
                            End If
                            trigtext = "æ"

                        ElseIf CDbl(DFD.MEAS.Hud.Value) = 9 Then
                            If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                            Else
                                myunits = "ERS " & DFD.AVG.ERS.Value & locUnits(Val(DFD.UTILS.Units.Value))
                            End If
                            trigtext = ""

                        ElseIf CDbl(DFD.MEAS.Hud.Value) = 10 Then
                            If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                            Else
                                myunits = "ERS " & DFD.AVG.ERS.Value & locUnits(Val(DFD.UTILS.Units.Value))
                            End If
                            trigtext = ""
                        End If


                    ' The readout is built before the HUD test, so the G1-G2 line is drawn whether
                    ' or not a HUD is shown.
                    Case MEASMODE_G2G
                        'G1-G2:
                        'Do the G1-G2 Measurement text here to save recalculating them on two steps

                        myunits = "G1-G2" & Trim(": ") & DFD.MEAS.Distance.Value & locUnits(DFD.UTILS.Units.Value)
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 3), TextLine2Offset)

                        ' A non-zero HUD shows the distance with units and sets a symbol.
                        If Val(DFD.MEAS.Hud.Value) = 0 Then

                        Else
                            'Cursor trig symbol
                            myunits = ""
                            myunits = DFD.MEAS.Distance.Value & locUnits(Val(DFD.UTILS.Units.Value))
                            trigtext = "æ"

                        End If
                    Case Else

                End Select

                ' CDbl on the HUD code throws if it is not numeric, which is also caught by the
                ' handler.
                If CDbl(DFD.MEAS.Hud.Value) > HUD_OFF Then
                    Display_HUD(e, myunits, BackBrush.Color, GateBrush.Color, trigtext)
                End If


            ElseIf FileModel >= 2 Then

                ' "N/A" is replaced with HUD_OFF, because the CDbl test on Hud2 below would
                ' otherwise throw on it.
                If DFD.MEAS.Hud2.Value = "N/A" Then DFD.MEAS.Hud2.Value = HUD_OFF

                Select Case Val(DFD.MEAS.mode.Value)

                    Case MEASMODE_MON
                    Case MEASMODE_G2G
                        'G1-G2:
                        myunits = "G1-G2" & ":   " & DFD.MEAS.Distance.Value & locUnits(DFD.UTILS.Units.Value)
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 3), TextLine2Offset)

                        ' Hud2 is text, and Select Case compares it numerically against the
                        ' integer constants under Option Strict Off. Only HUD_DIST sets a HUD text
                        ' here.
                        Select Case DFD.MEAS.Hud2.Value
                            Case HUD_DIST
                                If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                    myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                                Else
                                    myunits = DFD.MEAS.Distance.Value & locUnits(Val(DFD.UTILS.Units.Value))
                                End If
                                trigtext = "æ"
                        End Select

                    Case MEASMODE_E2E
                        myunits = "E-E" & ":   " & DFD.MEAS.Distance.Value & locUnits(DFD.UTILS.Units.Value)
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 3), TextLine2Offset)

                        Select Case DFD.MEAS.Hud2.Value
                            Case HUD_DIST
                                If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                    myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                                Else
                                    myunits = DFD.MEAS.Distance.Value & locUnits(Val(DFD.UTILS.Units.Value))
                                End If
                                trigtext = "æ"
                        End Select

                    ' The depth layout draws a symbol at 1.5×Tinset, the distance at 2×, the
                    ' height label at 5.5× and the height value at 6×.
                    Case MEASMODE_DEPTH
                        myunits = "æ"
                        e.Graphics.DrawString(myunits, mySymbolFont, GateBrush, CSng(Tinset * 1.5), TextLine2Offset)

                        myunits = DFD.MEAS.Distance.Value & " " & locUnits(Val(DFD.UTILS.Units.Value))
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 2), TextLine2Offset)

                        ' When KHeightMode equals KHUD_DEPTH (3) the label is KeffHeightMode(3)
                        ' with length units. Every other mode shows "H:" with " %FSH".
                        If CDbl(DFD.MEAS.KHeightMode.Value) = KHUD_DEPTH Then
                            myunits = KeffHeightMode(DFD.MEAS.KHeightMode.Value)
                            textline3 = locUnits(Val(DFD.UTILS.Units.Value))
                        Else
                            myunits = "H:"
                            textline3 = " %FSH"
                        End If
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 5.5), TextLine2Offset)
                        If CDbl(DFD.MEAS.height.Value) > 10000 Then
                            myunits = "-----" & textline3
                        Else
                            ' The value is a string, so the f0 specifier leaves it as stored.
                            ' Heights over 10000 are shown as dashes instead.
                            myunits = String.Format("{0:f0}", DFD.MEAS.height.Value) & textline3
                        End If

                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 6), TextLine2Offset)

                        Select Case DFD.MEAS.Hud2.Value
                            Case HUD_DIST
                                If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                    myunits = "------ " & locUnits(Val(DFD.UTILS.Units.Value))
                                Else
                                    myunits = String.Format("{0:f0}", DFD.MEAS.Distance.Value) & locUnits(Val(DFD.UTILS.Units.Value))
                                End If
                                trigtext = "æ"

                            Case HUD_Height
                                ' For the height HUD, values over 120 are shown as dashes. The
                                ' suffix is looked up in KeffHeightMode by KHeightMode.
                                If CDbl(DFD.MEAS.height.Value) > 120 Then
                                    myunits = "------" & KeffHeightMode(DFD.MEAS.KHeightMode.Value)
                                Else
                                    myunits = String.Format("{0:f0}", DFD.MEAS.height.Value) & KeffHeightMode(DFD.MEAS.KHeightMode.Value)
                                End If
                                trigtext = ""

                        End Select

                    Case MEASMODE_TRIG

                        ' The same trigonometry as the first-model trig layout, so angle 60,
                        ' distance 50 and offset 5 again give height 38.30 and depth 25 before
                        ' folding.
                        angle = (Val(DFD.MEAS.Angle.Value) * Math.PI) / 180
                        dx = CSng(Val(DFD.MEAS.Distance.Value))
                        offset = Val(DFD.MEAS.Offset.Value)
                        height = (Math.Sin(angle) * dx) - offset
                        depth = (Math.Cos(angle) * dx)
                        thickness = Val(DFD.MEAS.Thick.Value)

                        'Foldback corrections for dept
                        If depth > 5 * thickness Then
                            depth = 0
                        ElseIf depth > 4 * thickness Then
                            depth = depth - 4 * thickness
                        ElseIf depth > 3 * thickness Then
                            depth = 4 * thickness - depth
                        ElseIf depth > 2 * thickness Then
                            depth = depth - 2 * thickness
                        ElseIf depth > thickness Then
                            depth = 2 * thickness - depth
                        End If

                        'Angle
                        myunits = "æ"
                        ' Here the readouts start at 0×Tinset and alternate symbol and value up to
                        ' 7×. Height and depth are shown to two decimals.
                        e.Graphics.DrawString(myunits, mySymbolFont, GateBrush, CSng(Tinset * 0), TextLine2Offset)
                        myunits = DFD.MEAS.Distance.Value
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 1), TextLine2Offset)

                        'Height
                        myunits = "à"
                        e.Graphics.DrawString(myunits, mySymbolFont, GateBrush, CSng(Tinset * 2), TextLine2Offset)
                        myunits = String.Format("{0:F2}", height)
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 3), TextLine2Offset)

                        'depth
                        myunits = "â"
                        e.Graphics.DrawString(myunits, mySymbolFont, GateBrush, CSng(Tinset * 4), TextLine2Offset)
                        myunits = String.Format("{0:F2}", depth)
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 5), TextLine2Offset)

                        ' An AVG mode equal to HUD_ERS (5) labels the amplitude "E:" with length
                        ' units. Otherwise it is labelled "H:" with " %FSH".
                        If CDbl(DFD.AVG.mode.Value) = HUD_ERS Then
                            myunits = "E:"
                            textline3 = locUnits(Val(DFD.UTILS.Units.Value))
                        Else
                            myunits = "H:"
                            textline3 = " %FSH"
                        End If
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 6), TextLine2Offset)
                        'Amplitude
                        If CDbl(DFD.MEAS.height.Value) > 10000 Then
                            myunits = "-----" & textline3
                        Else
                            myunits = DFD.MEAS.height.Value & textline3
                        End If
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 7), TextLine2Offset)

                        '******************************************************************************
                        'Don't need to include HUD HT Thick ERS E because it's displayed in the table.
                        '******************************************************************************
                        Select Case DFD.MEAS.Hud2.Value
                            Case HUD_OFF
                            Case HUD_DIST
                                If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                    myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                                Else
                                    myunits = DFD.MEAS.Distance.Value & locUnits(Val(DFD.UTILS.Units.Value))
                                End If
                                trigtext = "æ"
                            ' The BP and SD HUD codes show the computed height and the folded
                            ' depth, each with its own symbol. A zero distance gives dashes.
                            Case HUD_DIST_BP
                                If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                    myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                                Else
                                    myunits = String.Format("{0:F2}", height) & locUnits(Val(DFD.UTILS.Units.Value))
                                End If
                                trigtext = "à"
                            Case HUD_DIST_SD
                                If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                    myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                                Else
                                    myunits = String.Format("{0:F2}", depth) & locUnits(Val(DFD.UTILS.Units.Value))
                                End If
                                trigtext = "â"

                            ' The height HUD redraws the "E:" label in ERS mode, then shows the
                            ' height with the suffix chosen above, or dashes above 120.
                            Case HUD_Height
                                If CDbl(DFD.AVG.mode.Value) = HUD_ERS Then
                                    myunits = "E:"
                                    e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 6), TextLine2Offset)
                                End If
                                If CDbl(DFD.MEAS.height.Value) > 120 Then
                                    myunits = "------" & textline3
                                Else
                                    myunits = DFD.MEAS.height.Value & textline3
                                End If
                                trigtext = ""

                        End Select

                    Case MEASMODE_F2F
                        ' The readout is drawn before the symbol, and then myunits is cleared. Any
                        ' Hud2 code other than HUD_DIST therefore leaves the HUD text empty, and
                        ' Display_HUD draws nothing.
                        myunits = "F-F" & ": " & DFD.MEAS.Distance.Value & locUnits(Val(DFD.UTILS.Units.Value))
                        e.Graphics.DrawString(myunits, myfont, GateBrush, CSng(Tinset * 3), TextLine2Offset)

                        myunits = "æ"
                        e.Graphics.DrawString(myunits, mySymbolFont, GateBrush, CSng(Tinset * 2), TextLine2Offset)
                        myunits = ""


                        Select Case DFD.MEAS.Hud2.Value
                            Case HUD_OFF

                            Case HUD_DIST
                                If CDbl(DFD.MEAS.Distance.Value) = 0 Then
                                    myunits = "------" & locUnits(Val(DFD.UTILS.Units.Value))
                                Else
                                    myunits = DFD.MEAS.Distance.Value & locUnits(Val(DFD.UTILS.Units.Value))
                                End If
                                trigtext = "æ"
                        End Select
                End Select

                ' The HUD appears only for a numeric Hud2 above 0. The text and symbol are
                ' whatever the chosen layout left in myunits and trigtext.
                If CDbl(DFD.MEAS.Hud2.Value) > 0 Then

                    Display_HUD(e, myunits, BackBrush.Color, GateBrush.Color, trigtext)


                End If

            End If

        Catch ex As Exception
            MsgBox(My.Resources.RS_ErrorCode & "4005 - Error Drawing Screen Labels")

        End Try

    End Sub
    ''' <summary>
    ''' Draws the HUD as a bordered box in the top-right corner of the grid, with its right edge at
    ''' GridX and its top at indent. The outer rectangle is filled with the text colour and the
    ''' inner one, 1 px smaller on each side, with the background, which leaves a 1 px frame. The
    ''' box size comes from the paint clip rectangle, so a partial repaint gives a smaller box.
    ''' Empty text draws nothing. For a 500×400 clip the box is 125×40 with 12-point text, and the
    ''' text starts at y = indent + 9.
    ''' </summary>
    Private Sub Display_HUD(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal OutputText As String, ByVal BackColour As Color, ByVal GridColour As Color, Optional ByVal WingdingText As String = "")

        Dim DrawWidth As Integer = e.ClipRectangle.Width / 4
        Dim DrawHeight As Integer = e.ClipRectangle.Height / 10

        Dim myfont As System.Drawing.Font
        Dim GridFontBrush, GridBackBrush As SolidBrush

        If OutputText.Length > 0 Then
            Dim gateRectangle As Rectangle = New Rectangle(GridX - DrawWidth + 1, indent + 1, DrawWidth - 2, DrawHeight - 2)
            Dim outerGateRectangle As Rectangle = New Rectangle(GridX - DrawWidth, indent, DrawWidth, DrawHeight)

            GridFontBrush = New SolidBrush(GridColour)
            GridBackBrush = New SolidBrush(BackColour)

            'Set Dimensions of hud correctly
            Dim fontsize As Integer = DrawWidth / 10
            Dim XOffset As Integer = 5
            If OutputText.Length > 10 Then fontsize = 12

            myfont = New System.Drawing.Font("Arial Rounded MT Bold", fontsize, FontStyle.Regular)
            Dim mySymbolFont As Font = New System.Drawing.Font("Wingdings", fontsize, FontStyle.Regular)

            'Set starting X,Y coords for text drawing 
            Dim startTextX, StartTextY As Integer
            StartTextY = indent + (DrawHeight - fontsize) / 2 - XOffset
            startTextX = indent + (DrawHeight / 2)

            ' The fill order matters: the inner fill covers all but the 1 px border of the outer
            ' one.
            e.Graphics.FillRectangle(GridFontBrush, outerGateRectangle)
            e.Graphics.FillRectangle(GridBackBrush, gateRectangle)

            e.Graphics.DrawString(WingdingText, mySymbolFont, GridFontBrush, CSng(GridX - DrawWidth + 5), CSng(StartTextY))
            ' The text starts after the symbol, offset by 10 px plus the font size, so larger
            ' fonts leave more room for the Wingdings glyph.
            e.Graphics.DrawString(OutputText, myfont, GridFontBrush, CSng(GridX - DrawWidth + 10 + fontsize), CSng(StartTextY))

        End If

    End Sub
    ''' <summary>
    ''' Translates a stored HUD code into a display code, based on model type and measurement mode.
    ''' Model 1 uses the full code set, including the literal codes 7–10, and models 2 and above use
    ''' a reduced set. Combinations not listed, including a model type below 1 and the monitor and
    ''' F2F modes, return 0. For example, model 1 with trig mode and HUD 7 gives 2, and model 2 with
    ''' trig mode and HUD_DIST_SD gives 6.
    ''' </summary>
    Public Function MapHUDtoDisplay(ByVal Modeltype As Integer, ByVal MeasurementMode As Integer, ByVal HUDValue As Integer) As Integer
        Dim displayHUDvalue As Integer = 0

        If Modeltype = 1 Then

            Select Case Val(MeasurementMode)
                Case MEASMODE_G2G
                    ' For model 1 in G2G mode, both distance codes map to the same display code,
                    ' 2.
                    If HUDValue = HUD_OFF Then displayHUDvalue = 0
                    If HUDValue = HUD_DIST Then displayHUDvalue = 2
                    If HUDValue = HUD_DIST_BP Then displayHUDvalue = 2

                Case MEASMODE_E2E
                    If HUDValue = HUD_DIST Then displayHUDvalue = 2
                    If HUDValue = HUD_DIST_BP Then displayHUDvalue = 2

                Case MEASMODE_DEPTH
                    If HUDValue = HUD_OFF Then displayHUDvalue = 0
                    If HUDValue = HUD_DIST Then displayHUDvalue = 2
                    ' For model 1 in depth mode, the BP and height codes share 4, the distance
                    ' codes share 2, and the ERS codes 9 and 10 share 5.
                    If HUDValue = HUD_DIST_BP Then displayHUDvalue = 4
                    If HUDValue = HUD_DIST_SD Then displayHUDvalue = 2
                    If HUDValue = HUD_Height Then displayHUDvalue = 4
                    If HUDValue = 9 Then displayHUDvalue = 5
                    If HUDValue = 10 Then displayHUDvalue = 5

                Case MEASMODE_TRIG
                    If HUDValue = HUD_OFF Then displayHUDvalue = 0
                    If HUDValue = HUD_DIST Then displayHUDvalue = 3
                    If HUDValue = HUD_DIST_BP Then displayHUDvalue = 4
                    If HUDValue = HUD_DIST_SD Then displayHUDvalue = 3
                    If HUDValue = HUD_Height Then displayHUDvalue = 4
                    If HUDValue = HUD_ERS Then displayHUDvalue = 6
                    If HUDValue = HUD_DEPTH Then displayHUDvalue = 6
                    If HUDValue = 7 Then displayHUDvalue = 2
                    If HUDValue = 8 Then displayHUDvalue = 2
                    If HUDValue = 9 Then displayHUDvalue = 5
                    If HUDValue = 10 Then displayHUDvalue = 5
            End Select

        ElseIf Modeltype >= 2 Then

            Select Case Val(MeasurementMode)
                Case MEASMODE_G2G
                    If HUDValue = HUD_OFF Then displayHUDvalue = 0
                    If HUDValue = HUD_DIST Then displayHUDvalue = 2

                Case MEASMODE_E2E
                    If HUDValue = HUD_OFF Then displayHUDvalue = 0
                    If HUDValue = HUD_DIST Then displayHUDvalue = 2

                Case MEASMODE_DEPTH
                    If HUDValue = HUD_OFF Then displayHUDvalue = 0
                    If HUDValue = HUD_DIST Then displayHUDvalue = 2
                    If HUDValue = HUD_Height Then displayHUDvalue = 4

                Case MEASMODE_TRIG
                    If HUDValue = HUD_OFF Then displayHUDvalue = 0
                    If HUDValue = HUD_DIST Then displayHUDvalue = 2
                    If HUDValue = HUD_DIST_BP Then displayHUDvalue = 3
                    If HUDValue = HUD_DIST_SD Then displayHUDvalue = 6
                    If HUDValue = HUD_Height Then displayHUDvalue = 4
            End Select

        End If

        Return displayHUDvalue

    End Function

    ''' <summary>
    ''' Converts a scheme colour name into a drawing colour. "Green" gives SpringGreen and "Blue"
    ''' gives LightBlue, and the other five names map to the colour of the same name. A name outside
    ''' the seven leaves the return value at the default, Color.Empty.
    ''' </summary>
    Public Function GD_GetColor(ByVal Colour As String) As System.Drawing.Color

        If Colour = "Black" Then
            GD_GetColor = Color.Black
        End If
        If Colour = "Green" Then
            GD_GetColor = Color.SpringGreen
        End If

        If Colour = "White" Then
            GD_GetColor = Color.White
        End If
        If Colour = "Yellow" Then
            GD_GetColor = Color.Yellow
        End If
        If Colour = "Cyan" Then
            GD_GetColor = Color.Cyan
        End If
        If Colour = "Blue" Then
            GD_GetColor = Color.LightBlue
        End If
        If Colour = "Red" Then
            GD_GetColor = Color.Red
        End If
    End Function

#End Region

#Region "Mon_TMeas Display Variables"
    'The following 3 routines set and clear the Mon/TMeas display parameters.
    Public Sub Set_Current_AScanWaveArray(ByVal PointArrayIn() As Double)
        Dim InXP As Integer

        'Set the Pointer to the current X position on the waveform screen
        For InXP = 0 To 255 - 1
            ' Copies entries 0–254 into the integer A-scan array, rounding each Double to the
            ' nearest integer. Entry 255 is not written, so the input needs at least 255 elements.
            ASPointArray(InXP) = PointArrayIn(InXP)
        Next InXP

    End Sub

    Public Sub Clear_Current_AScanWaveArray()
        Dim InXP As Integer

        'Clear the Pointer to the current X position on the waveform screen
        For InXP = 0 To 255 - 1
            ' Zeros entries 0–254, then resets the thickness calibration, so gates and waveform
            ' are cleared together.
            ASPointArray(InXP) = 0
        Next InXP

        Clear_Current_Calibration()

    End Sub

    Public Sub Clear_Current_Calibration()
        ' Reinitialises the module Calibration through Initialise_Thickness_Calibration.
        Initialise_Thickness_Calibration(Calibration)
    End Sub

    'The following 2 procedures set and clear the BScan waveform and Scan Range.
    Public Sub Set_Current_BScanWaveArray(ByVal PointArrayIn() As Double, ByVal BScanRangeIn As Double)
        ' The module keeps the caller's array reference rather than copying it, so later changes
        ' to that array appear on the next paint. GD_DisplayThicknessBScan reads indices 1–250, so
        ' the array needs at least 251 entries.
        BSPointArray = PointArrayIn
        BSscanRange = BScanRangeIn

    End Sub


    Public Sub Clear_Current_BScanWaveArray()
        Dim InXP As Integer

        'Clear the Pointer to the current X position on the waveform screen
        For InXP = 0 To 255 - 1
            ' Zeros entries 0–254 of whichever array is held. After Set_Current_BScanWaveArray
            ' this writes into the caller's array.
            BSPointArray(InXP) = 0
        Next InXP

    End Sub

    'Capture ASCAN Image
    Private Sub GD_Capture_ASCAN(ByVal filename As String, ByVal sender As PictureBox)
        ' Renders the PictureBox into a bitmap of its own size and saves it under the user
        ' application-data folder, named after the control with a .bmp extension. The filename
        ' argument is replaced by that path before saving.
        Dim ASCAN_bitmap As System.Drawing.Bitmap
        Dim ASCANWidth, ASCANHeight As Integer
        ASCANWidth = sender.Width
        ASCANHeight = sender.Height

        ASCAN_bitmap = New Bitmap(ASCANWidth, ASCANHeight)

        filename = Application.UserAppDataPath & "\" & sender.Name & ".bmp"
        sender.DrawToBitmap(ASCAN_bitmap, New Rectangle(0, 0, ASCANWidth, ASCANHeight))
        ASCAN_bitmap.Save(filename)

    End Sub

    ''' <summary>
    ''' Draws the two thickness gates from the stored Calibration, in yellow with a fixed 7-point
    ''' font. The mapping is the same as in GD_DrawGates, but there is no detector branch and each
    ''' gate is drawn only when its own state is non-zero. In measurement mode 2, the second gate
    ''' keeps its own start and width and only its level is set 5 units below the first gate's.
    ''' Placement uses GridX and GridY, so the grid must already be drawn. Failures show error 4000.
    ''' </summary>
    Public Sub GD_DisplayThicknessGates(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim count As Integer
        Dim Delay, ScopeLength As Double
        Dim StartA, EndA As Double
        Dim ScreenHeight, BastartX, BaseWidth, Bat, BaEnd, YCoord As Integer

        Dim GatePen As Pen = New Pen(Color.DodgerBlue)
        Dim BreakPen As Pen = New Pen(Color.Red)

        Dim fon As Font = New Font("Arial", 7, FontStyle.Bold)
        Dim Gatebrush As SolidBrush = New SolidBrush(Color.Chocolate)
        Gatebrush.Color = Color.Yellow  'set colour of gates

        Dim myGate As GATEType()
        ' ReDim(2) gives indices 0–2, and only gates 0 and 1 are filled and drawn.
        ReDim myGate(2)
        myGate(0).State.Value = Calibration.G1_State
        myGate(0).Start.Value = Calibration.G1_Start
        myGate(0).Width.Value = Calibration.G1_Width
        myGate(0).Level.Value = Calibration.G1_Level

        myGate(1).State.Value = Calibration.G2_State
        myGate(1).Start.Value = Calibration.G2_Start
        myGate(1).Width.Value = Calibration.G2_Width
        myGate(1).Level.Value = Calibration.G2_Level

        GatePen.Color = Color.Yellow  'set colour of gates

        Dim length, height As Integer
        length = GridX - XIndent
        height = GridY

        Dim hf1, Wf1 As Double

        hf1 = height / 200
        Wf1 = length / 250

        Try
            Delay = Val(Calibration.Delay)
            ScopeLength = Val(Calibration.Delay) + Val(Calibration.Range)
            GatePen.Width = 3
            For count = 0 To 1

                If Val(myGate(count).State.Value) <> 0 Then  ' Only continue if at least one gate drawn.

                    ' Draw Gate
                    StartA = Val(myGate(count).Start.Value)
                    EndA = StartA + Val(myGate(count).Width.Value)
                    'Set Gate Y coord
                    If count = 1 And Val(Calibration.MeasurementMode) = 2 Then
                        ScreenHeight = ScreenHeight - 5
                    Else
                        ScreenHeight = 2 * Val(myGate(count).Level.Value)
                    End If

                    'Work out Gate Start as a proportion of screen width
                    If StartA < Delay Then
                        BastartX = 0
                    Else
                        ' For example, with delay 0 and range 50, a start of 10 gives column
                        ' 250/50 × 10 = 50, which is 80 px right of the margin when Wf1 is 1.6.
                        BastartX = ((250 / (ScopeLength - Delay)) * (StartA - Delay))

                    End If

                    'Work out Gate End as a proportion of screen width
                    If EndA > ScopeLength Then
                        BaseWidth = 250
                    Else
                        BaseWidth = ((250 / (ScopeLength - Delay)) * (EndA - Delay))
                    End If

                    YCoord = ScreenHeight * hf1
                    Bat = BastartX * Wf1 + XIndent
                    BaEnd = BaseWidth * Wf1 + XIndent

                    e.Graphics.DrawLine(GatePen, Bat, height - YCoord, BaEnd, height - YCoord)
                    e.Graphics.DrawString(CType((count + 1), String), fon, Gatebrush, Bat, height - YCoord - 20)
                    If Val(myGate(0).State.Value) = 3 Then   'mode for tracking gate
                        e.Graphics.DrawLine(GatePen, 0 + XIndent, height - YCoord, length + XIndent, height - YCoord)
                    End If
                End If
            Next count
        Catch ex As Exception
            MsgBox(My.Resources.RS_ErrorCode & "4000 - Error Drawing Gates")
        End Try

    End Sub

    ''' <summary>
    ''' Stores the calibration that GD_DisplayThicknessGates and the thickness view read on the next
    ''' paint.
    ''' </summary>
    Public Sub Set_Gates_State(ByVal l_Calibration As T_Thickness_Calibration)
        Calibration = l_Calibration
    End Sub

    ''' <summary>
    ''' Plots the thickness A-scan from ASPointArray over columns 1–250, then draws the calibration
    ''' gates on top. Values above 200 are capped at 200 and zeros are raised to 1 in the module
    ''' array itself. Each sample is drawn as a short segment from its own level at its column to
    ''' the previous sample's level one pixel to the left. With height 340 (GridY 349, indent 9) and
    ''' hf 1.7, a value of 200 lands at y 9, the top.
    ''' </summary>
    Public Sub GD_DisplayThicknessAlog(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim myfont As System.Drawing.Font = New Font("Arial", 10, FontStyle.Regular)
        Dim path As String

        Dim YvalueA2, YvalueA1, xValue As Integer
        Dim length, height As Integer
        Dim hf, wf As Double
        Dim count As Integer
        Dim RFYVal, LEYVal As Integer
        Dim Message As String
        Dim fndSize As Integer

        Dim BrushA1, BrushA2 As SolidBrush
        Dim LEstart As Double
        Dim BarrFont As Font = myfont

        Dim FinalDir As String = Application.UserAppDataPath


        'Width of line
        Dim LEPen As New Pen(Color.LightGreen)
        Dim RFpen As New Pen(Color.LightGreen)
        Dim LeRFpen As Pen
        Dim mypen2, LeRFrepen As Pen
        Dim samplesize As Integer
        Dim pcount, SkipSample, rescount, resampl As Short

        Dim PromptFont As System.Drawing.Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        length = GridX - XIndent
        ' The height excludes the top margin, so values map between the grid bottom (GridY) and
        ' its top (indent).
        height = GridY - indent

        hf = height / 200
        wf = length / 250

        Dim sampleArray() As Integer
        Dim Rflag(0 To 3) As Short
        'LE pen
        samplesize = 1
        ReDim sampleArray(2)

        LEPen.DashStyle = Drawing2D.DashStyle.Solid
        LEPen.Width = wf + 0.5  'Calculate pen width

        ' ASPointArray is declared with 256 slots and only its elements are assigned in this
        ' module, so this bound test passes.
        If UBound(ASPointArray) > 200 Then
            For count = 1 To 250  'Work out the max points, should be 250

                If ASPointArray(count) > 200 Then ASPointArray(count) = 200    ' Only plot points below 200, above and equal to 200 appear as Max dB
                If ASPointArray(count) = 0 Then ASPointArray(count) = 1

                If ASPointArray(count) >= 0 Then
                    YvalueA1 = (height + indent) - (ASPointArray(count) * hf)
                End If


                If ASPointArray(count) >= 0 Then
                    ' This uses entry count − 1, which for count 1 is entry 0. That entry is never
                    ' capped or raised in this loop.
                    YvalueA2 = (height + indent) - (ASPointArray(count - 1) * hf)
                    If YvalueA2 > height + indent Then
                    End If
                End If

                xValue = (count * wf) + XIndent  'Work out the X poisition in the waveform rather than from zero

                e.Graphics.DrawLine(LEPen, xValue, YvalueA1, xValue - 1, YvalueA2) ' The graph should start from the 0 indent point but moved down - "indent" pixels

            Next count
        End If

        GD_DisplayThicknessGates(sender, e)
    End Sub
    ''' <summary>
    ''' Paints 1-px-apart black vertical strokes from x = 1 to the plot width (GridX − XIndent) and
    ''' from y 0 to GridY − indent. This covers a block starting at the control's left edge, not at
    ''' the grid margin. The pen is wf + 0.5 wide, so the strokes overlap.
    ''' </summary>
    Public Sub Clear_Picbox(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Bscan_range As Double
        Dim redRange As Double


        Dim path As String

        Dim YvalueA2, YvalueA1, xValue As Integer
        Dim length, height As Integer
        Dim hf, wf As Double
        Dim count As Integer
        Dim RFYVal, LEYVal As Integer
        Dim Message As String
        Dim fndSize As Integer

        Dim BrushA1, BrushA2 As SolidBrush
        Dim LEstart As Double


        'Redrange AScan Range in Red
        Bscan_range = BSscanRange
        ' 100 divided by the module B-scan range. A zero range gives an infinite value here.
        redRange = 100 / Bscan_range

        Dim FinalDir As String = Application.UserAppDataPath


        'Width of line
        Dim LEPen As New Pen(Color.Black)
        Dim RFpen As New Pen(Color.Red)
        Dim LeRFpen As Pen
        Dim mypen2, LeRFrepen As Pen
        Dim samplesize As Integer
        Dim pcount, SkipSample, rescount, resampl As Short

        length = GridX - XIndent
        height = GridY - indent

        Dim uRange As Double
        uRange = height / Bscan_range

        hf = height / 200
        wf = length / 250

        Dim sampleArray() As Integer
        Dim Rflag(0 To 3) As Short
        'LE pen
        samplesize = 1
        ReDim sampleArray(2)

        LEPen.DashStyle = Drawing2D.DashStyle.Solid
        LEPen.Width = wf + 0.5  'Calculate pen width

        'For Each point in the waveform array
        For count = 1 To length
            e.Graphics.DrawLine(LEPen, CInt(count), CInt(0), CInt(count), CInt(height))
        Next count 'Next point

    End Sub
    ''' <summary>
    ''' Draws the thickness B-scan as red bars hanging from the top of the grid for columns 1–250 of
    ''' BSPointArray. The bar length is the value times height / BSscanRange, so a value equal to
    ''' the range reaches the grid bottom. For example, height 340 and range 20 give 17 px per unit,
    ''' so a value of 5 draws from indent down 85 px. Values of 100000 or more are skipped, and a
    ''' negative value redraws the previous bar length.
    ''' </summary>
    Public Sub GD_DisplayThicknessBScan(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim PromptFont As System.Drawing.Font = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        Dim Bscan_range As Double

        Dim path As String

        Dim RFstart, YvalueA2, YvalueA1, xValue As Integer
        Dim length, height As Integer
        Dim hf, WF, rangeRatio, uRange As Double
        Dim count As Integer
        Dim RFYVal, LEYVal As Integer
        Dim Message As String
        Dim fndSize As Integer

        'Redrange AScan Range in Red
        Bscan_range = BSscanRange
        rangeRatio = 100 / Bscan_range
        Dim BarrFont As Font = PromptFont

        Dim FinalDir As String = Application.UserAppDataPath


        'Width of line
        Dim LEPen As New Pen(Color.Red)
        Dim RFpen As New Pen(Color.Red)
        Dim LeRFpen As Pen
        Dim mypen2, LeRFrepen As Pen
        Dim samplesize As Integer
        Dim pcount, SkipSample, rescount, resampl As Short

        Dim RFFONt As System.Drawing.Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)

        length = GridX - XIndent
        ' GridX, GridY and indent come from the grid routine that called this one, so the bars
        ' line up with that frame.
        height = GridY - indent

        uRange = height / Bscan_range
        hf = height / 200
        WF = length / 250

        Dim sampleArray() As Integer
        Dim Rflag(0 To 3) As Short
        'LE pen
        samplesize = 1
        ReDim sampleArray(2)

        LEPen.DashStyle = Drawing2D.DashStyle.Solid
        LEPen.Width = WF + 0.5  'Calculate pen width

        For count = 1 To 250  'Work out the max points, should be 250

            If BSPointArray(count) < 100000 Then
                If BSPointArray(count) >= 0 Then
                    YvalueA1 = 0
                End If


                If BSPointArray(count) >= 0 Then
                    ' The bar end is measured down from the top margin, unlike the A-scan, which
                    ' measures up from the bottom.
                    YvalueA2 = indent + (uRange * BSPointArray(count))
                    If YvalueA2 > height + indent Then
                    End If
                End If

                xValue = (count * WF) + XIndent  'Work out the X poisition in the waveform rather than from zero

                ' Every bar starts at the grid top, so YvalueA1 plays no part in the drawing.
                e.Graphics.DrawLine(LEPen, xValue, indent, xValue, YvalueA2) ' The graph should start from the 0 indent point but moved down - "indent" pixels


            End If
        Next count
    End Sub
    ''' <summary>
    ''' Draws the stored B-scan from BScan.BScanData.WaveData, a comma-separated list that must hold
    ''' exactly 250 values or nothing is plotted. Values are expanded by Calculate_BScanValues
    ''' according to BarWidth and drawn as bars from the grid top, scaled so that a value equal to
    ''' CAL.Range reaches the bottom. It also writes the note label with its unit in brackets below
    ''' the grid. There is no error handler, so a failure in CDbl, an index lookup or the expansion
    ''' propagates to the caller.
    ''' </summary>
    Private Sub GD_DisplayBScanFull(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal BScan As T_BScanStore)
        Dim YvalueA2, YvalueA1, XValue As Integer
        Dim length, height As Integer
        Dim hf, Wf, hRange, RangeM As Double
        Dim FinalDir As String
        Dim LEPen, RFpen As Pen
        Dim Message As String = ""
        Dim PromptBrush As SolidBrush
        Dim PromptFont As System.Drawing.Font
        Dim BarrFont As Font
        Dim myFont, SmallFont As Font
        Dim samplesize As Integer

        PromptBrush = New SolidBrush(Color.Blue)

        ' The font uses the shared fontHeight left by whichever routine ran before, so its size
        ' depends on call order.
        PromptFont = New System.Drawing.Font("Arial", fontHeight, FontStyle.Regular)
        Dim mySymbolFont As Font = New System.Drawing.Font("Wingdings", fontHeight, FontStyle.Regular)
        PromptBrush.Color = GD_GetColor(DFD_Screen_Colour(BScan.VIDEO.Colour.Value, 0))

        'Set the Global Y coords for drawing text later
        TextLine1Offset = GridY + (indent + 1)
        TextLine2Offset = CInt(GridY + ((indent * 2) + PromptFont.Size))

        length = GridX - 10
        height = GridY

        Dim Units() As String = {"mm", "in"}

        ' Units is indexed by Val(BScan.UTILS.Units), so 0 gives "(mm)" and 1 gives "(in)". The
        ' label sits at x 200 and y = GridY + TextLine1Offset / 2.
        Message = Trim(BScan.Notes.Label.Value) & " (" & Units(Val(BScan.UTILS.Units.Value)) & ")"
        e.Graphics.DrawString(Message, PromptFont, PromptBrush, 200, CSng(height + (TextLine1Offset / 2)))

        myFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        SmallFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        Message = BScan.CAL.Range.Value

        ' CDbl throws on an empty or non-numeric range, and a range of 0 gives an infinite value.
        RangeM = (100 / CDbl(Message))
        BarrFont = myFont

        FinalDir = Application.UserAppDataPath

        LEPen = New Pen(Color.Red)
        RFpen = New Pen(Color.Red)


        length = GridX - XIndent
        height = GridY - indent

        ' Pixels per range unit. For example, height 340 and range 20 give 17, so a value of 5
        ' draws an 85 px bar.
        hRange = (height / CDbl(Message))
        hf = height / 200
        Wf = length / 250

        Dim sampleArray() As Integer
        Dim Rflag(0 To 3) As Short
        samplesize = 1
        ReDim sampleArray(2)
        'LE pen

        LEPen.DashStyle = Drawing2D.DashStyle.Solid
        LEPen.Width = Wf + 0.5


        Dim Bscan_data() As String

        Bscan_data = Split(BScan.BScanData.WaveData, ",")

        ' Split yields an upper bound of 249 only for exactly 250 fields, so a list of any other
        ' length draws no bars.
        If Bscan_data.GetUpperBound(0) = 249 Then
            Dim scan As Double()
            Dim B As Double

            scan = Calculate_BScanValues(Bscan_data, Val(BScan.BScanData.BarWidth))
            For B = 0 To 249
                If scan(B) < 100000 Then
                    ' Zero values are raised to 1, so an empty column still shows a one-unit stub.
                    If scan(B) = 0 Then scan(B) = 1
                    If scan(B) >= 0 Then
                        YvalueA1 = 0
                    End If
                    If scan(B) >= 0 Then
                        YvalueA2 = indent + (hRange * scan(B))
                        If YvalueA2 > height + indent Then
                        End If
                    End If

                    ' Columns start at B = 0 here, so the first bar sits on the left margin, one
                    ' column earlier than in the thickness view.
                    XValue = (B * Wf) + XIndent
                    e.Graphics.DrawLine(LEPen, XValue, indent, XValue, YvalueA2)
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Expands the first Pwidth(BarWidth) values by repeating each one Pfact(BarWidth) times, which
    ''' fills output entries 0–249. Each pair multiplies to 250: 250×1, 125×2, 50×5, 25×10 and
    ''' 10×25. For example, BarWidth 2 takes the first 50 values and repeats each five times, so
    ''' value 0 fills entries 0–4. Entry 250 stays 0, a BarWidth outside 0–4 throws, and a
    ''' non-numeric field throws when converted to Double.
    ''' </summary>
    Private Function Calculate_BScanValues(ByVal PointValues() As String, ByVal BarWidth As Integer) As Double()
        Dim ByWidth, PSPoints As Integer
        Dim Pwidth() As Integer = New Integer() {250, 125, 50, 25, 10}
        Dim Pfact() As Integer = New Integer() {1, 2, 5, 10, 25}
        Dim PSamps As Integer
        Dim UsePoint As Double = 0
        Dim BSamp(0 To 250) As Double
        Dim inx, By As Integer

        PSamps = 0
        PSPoints = 250
        ByWidth = Pfact(BarWidth)
        For inx = 0 To Pwidth(BarWidth) - 1
            UsePoint = PointValues(inx)

            For By = 1 To ByWidth
                BSamp(PSamps) = UsePoint
                PSamps += 1
            Next
        Next

        Calculate_BScanValues = BSamp

    End Function
#End Region

End Module
