' Drives a waveform viewer form with a main picture box and four extra viewports. Each viewport's
' Paint event funnels into one shared drawing routine, which renders the first alog of the open
' computer file in laboratory view mode and then fills the calibration tab labels. Tree view
' clicks load a stored alog or panel into the selected viewport slot and repaint only that
' viewport. Export and quick print first render the main picture box to a bitmap in the user
' application data folder, then hand the report data to the Word module. Dual view mode decides
' whether the extra viewports are shown.
Option Explicit On
Option Strict On

Imports ZALNOTIX.Graphical_Display
Imports Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Environment
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports SpreadsheetGear
Imports C1.Win.C1FlexGrid

Partial Public Class Frm_PrireTroWaveform
    Inherits System.Windows.Forms.Form

#Region "Form Level Variables"
#End Region

#Region "Additional Functions"

    ''' <summary>
    ''' Stores the node number as text; the tree view handlers convert it with CInt, so it must hold
    ''' a numeric string or they will throw.
    ''' </summary>
    Sub Set_SelectedNode(ByVal Number As String)
        SelectedNode = Number
    End Sub

    ''' <summary>
    ''' The display must be captured before the export call so the saved image reflects what is
    ''' currently drawn in the main picture box.
    ''' </summary>
    Public Sub export_waveform()

        Capture_ASCAN("")
        WordModule.Export_Alog(ReportData, False)

    End Sub

    ''' <summary>
    ''' When turning dual mode on, the chosen layout is stored before ArrangeDuelView runs. When
    ''' turning it off, the extra viewports are hidden and the main picture box goes back to the
    ''' single-view size and position.
    ''' </summary>
    Public Sub DuelViewModeChange(ByVal m_DuelModeActive As Boolean, Optional ByVal DuelViewMode As Integer = 0)

        If m_DuelModeActive Then
            DuelModeActive = True
            DuelViewModeSelected = DuelViewMode
            ArrangeDuelView(DuelViewMode)
        Else
            DuelModeActive = False
            Pic_ViewPort2.Visible = False
            Pic_ViewPort3.Visible = False
            Pic_ViewPort4.Visible = False
            Pic_ViewPort5.Visible = False

            ' These 602 by 472 dimensions match the ones set in Frm_Waveform_Load, so leaving dual
            ' mode returns to the start-up layout; the Left of 225 leaves room beside the box.
            Me.PictureBox1.Height = 472
            Me.PictureBox1.Width = 602
            Me.PictureBox1.Top = 0
            Me.PictureBox1.Left = 225

            Me.Lbl_ActiveText.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Only records the colour; it is applied when a viewport is next drawn by code that reads
    ''' DuelWaveColour.
    ''' </summary>
    Public Sub SetWaveColour(ByVal SelectedColour As System.Drawing.Color)
        DuelWaveColour = SelectedColour
    End Sub

    Public Sub Quickprint(ByVal PrintType As Integer)
        ' PrintType is passed through unchanged. The display is saved to the image file first, as
        ' export_waveform does.
        Capture_ASCAN("")
        WordModule.QuickPrintDocument(ReportData, PrintType)
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Runs on each layout pass rather than once, so the Download button follows the current
    ''' connection state whenever the form re-lays out.
    ''' </summary>
    Private Sub Frm_PrireTroWaveform_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Layout
        If Frm_MainContainer.Get_DFDConnected_State() Then
            Me.Btn_Download.Enabled = True
        Else
            Me.Btn_Download.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Repeats the connection check on focus, so a connection made while another form was active is
    ''' picked up on return.
    ''' </summary>
    Private Sub Frm_Waveform_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If Frm_MainContainer.Get_DFDConnected_State() Then
            Me.Btn_Download.Enabled = True
        Else
            Me.Btn_Download.Enabled = False
        End If
    End Sub

    Private Sub Frm_Waveform_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        '2.00.05 Init Values in Form object to match the panel object - As this is seen first
        Pnl_Waveform.Size = Me.Size
        ' Only viewports 2 to 4 are hidden here, and the main box is sized to its single-view
        ' dimensions; viewport 1 starts as the selected one.
        Tab_CalibrationData.Visible = True

        Pic_ViewPort2.Visible = False
        Pic_ViewPort3.Visible = False
        Pic_ViewPort4.Visible = False
        Me.PictureBox1.Width = 602
        Me.PictureBox1.Height = 472
        Me.SelectedViewPort = 1
        Me.Refresh_CalTab_Labels(0)
        Me.Tab_CalibrationData.SelectedTabIndex = 0

        ' ReportData must be initialised before its tags are copied into the calibration labels,
        ' which is why this pair runs last.
        InitialiseDFDTypeStruct(ReportData)
        Me.Refresh_CalTab_Labels(ReportData)

    End Sub

    Private Sub PictureBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseClick

        Dim SaveLoc As String = ""
        Dim Tmp_bitmap As Bitmap = Nothing

        SaveLoc = Application.UserAppDataPath + "\ASCANIMAGE.bmp"

        ' Only the right button opens the clipboard context menu; other buttons do nothing here.
        If e.Button = MouseButtons.Right Then
            Me.Ctx_Clipboard.Refresh()
            Me.Ctx_Clipboard.Show()
        End If

    End Sub

    Private Sub Refresh_Picturebox1(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        ' Each Paint handler passes its own viewport number (1 to 5) so an error report names the
        ' viewport that failed.
        Refresh_Viewport(sender, e, 1)

    End Sub

    Private Sub Refresh_ViewPort2(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic_ViewPort2.Paint
        Refresh_Viewport(sender, e, 2)
    End Sub

    Private Sub Refresh_ViewPort3(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic_ViewPort3.Paint
        Refresh_Viewport(sender, e, 3)
    End Sub

    Private Sub Refresh_ViewPort4(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic_ViewPort4.Paint
        Refresh_Viewport(sender, e, 4)
    End Sub

    Private Sub Refresh_ViewPort5(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic_ViewPort5.Paint
        Refresh_Viewport(sender, e, 5)
    End Sub

    ''' <summary>
    ''' Draws nothing beyond the graticule unless CurrentScanDisplay is 0 and the form is in
    ''' laboratory view mode. In that case it takes alog 1 of the first computer file, redraws the
    ''' graticule with it, and, if the alog is valid, layers waveform, DAC, AVG, TCG, gates and
    ''' labels in that order before updating the data and calibration displays.
    ''' </summary>
    Private Sub Refresh_Viewport(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Index As Integer)

        Dim DFD As DFDType = Nothing 'Ceate a Local clone structure
        Dim ViewPortIndex As Integer = 0

        ViewPortIndex = Index

        'Set Flag and clear image
        DFD.IsValid = False

        'Refresh/Reset The Viewport Canvas
        Try
            If CurrentScanDisplay = 0 Then

                Graphical_Display.GD_DrawGraticale(sender, e, CType(sender, PictureBox), DFD) 'Refresh/Reset the Form

                'Check if there is a Saved Computer file Open
                If Me.CurrentViewMode = Viewmode.Laboratory_Viewmode Then

                    DFD = PCDataFile(0).Alogs(1)
                    ' The graticule is redrawn with the loaded alog so the grid uses that alog's
                    ' settings rather than the empty defaults.
                    Graphical_Display.GD_DrawGraticale(sender, e, CType(sender, PictureBox), DFD) 'Refresh/Reset the Form

                    If DFD.IsValid Then

                        If Me.CurrentViewMode = Viewmode.Laboratory_Viewmode Then

                            GD_DrawWaveforms(CType(sender, PictureBox), e, DFD, "None")

                        End If

                        GD_DrawDAC(CType(sender, PictureBox), e, DFD)
                        GD_DrawAVG(DFD, sender, e)
                        GD_DrawTCG(DFD, sender, e)
                        GD_DrawGates(DFD, sender, e)
                        GD_DrawLabels(DFD, sender, e)

                        Me.DisplayData(DFD)
                        Me.Refresh_CalTab_Labels(DFD)

                        If Me.CurrentViewMode = Viewmode.Laboratory_Viewmode Then
                            Me.Display_Cal(DFD)
                        End If

                    End If

                    ' Leaving here skips any further drawing once the laboratory view has been
                    ' rendered.
                    Exit Sub

                End If

            End If

        Catch
            ' Any exception from drawing is turned into a message naming the viewport index; the
            ' paint then ends without rethrowing.
            MsgBox(My.Resources.RS_ErrorCode & "3008 - Error Updating Viewport " & Index)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the display selector to 0, the only value for which Refresh_Viewport draws data, and
    ''' then forces all five viewports to repaint.
    ''' </summary>
    Private Sub Btn_Alog_Panel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Update Display Data
        Me.CurrentScanDisplay = 0

        Me.PictureBox1.Refresh()
        Me.Pic_ViewPort2.Refresh()
        Me.Pic_ViewPort3.Refresh()
        Me.Pic_ViewPort4.Refresh()
        Me.Pic_ViewPort5.Refresh()

    End Sub

    Private Sub Btn_Panels_Panel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Update Display Data
        Me.CurrentScanDisplay = 0

        Me.PictureBox1.Refresh()
        Me.Pic_ViewPort2.Refresh()
        Me.Pic_ViewPort3.Refresh()
        Me.Pic_ViewPort4.Refresh()
        Me.Pic_ViewPort5.Refresh()

    End Sub

    ''' <summary>
    ''' Renders the main picture box at its current size into a bitmap and writes it to a fixed name
    ''' in the user application data folder, so each capture replaces the previous file.
    ''' </summary>
    Private Function Capture_ASCAN(ByVal filename As String) As Object

        'Called from VB Native Toolbar
        'Also called from WordExport Function to TimeStamp Export images w/ Unique Name

        Dim bmp As Bitmap
        Dim cWidth As Integer
        Dim cHeight As Integer

        cWidth = PictureBox1.Width
        cHeight = PictureBox1.Height
        bmp = New Bitmap(cWidth, cHeight)

        Try
            'Create a Fixed Name File & Save
            filename = IO.Path.Combine(Application.UserAppDataPath, "ASCANIMAGE.bmp")
            PictureBox1.DrawToBitmap(bmp, New Rectangle(0, 0, cWidth, cHeight))
            bmp.Save(filename)
        Catch ex As Exception
            ' The permissions message appears once; after the flag is set, later save failures
            ' pass without a prompt.
            If Not PermissionsErrorShown Then
                MsgBox("Unable to Write to User Application Directory, please make sure your user rights allow you to write to the Directory")
                PermissionsErrorShown = True
            End If
        End Try

        ' The bitmap is released after the Try block, so it is freed whether or not the save
        ' succeeded.
        bmp.Dispose()

    End Function

#Region "-> Treeview"

    ''' <summary>
    ''' A missing selection falls back to node 0. Outside dual mode the alog always goes into
    ''' viewport 1. In dual mode only the selected slot changes, for example node "3" with viewport
    ''' 2 selected stores Alogs(3) in slot 2 and repaints Pic_ViewPort2 alone.
    ''' </summary>
    Private Sub Trv_Alogs_Click(ByVal sender As Object, ByVal e As EventArgs)

        '2.00.05 - Select Alog after Double Click (Previously a Single Click was used. However, that caused a lot of problems)
        If SelectedNode Is Nothing Then SelectedNode = "0"

        If DFD(CInt(SelectedNode)).IsValid Then

            If Not DuelModeActive Then

                Me.SelectedViewPort = 1
                Me.ViewPortPanels(Me.SelectedViewPort) = Alogs(CInt(SelectedNode)) 'Get The Saved Alog
                PictureBox1.Refresh()

            Else 'DuelView is On, so update the selected View Panel only

                Me.ViewPortPanels(Me.SelectedViewPort) = Alogs(CInt(SelectedNode)) 'Get The Saved Alog

                'Check to see which ViewPort Panel needs Updating
                If Me.SelectedViewPort = 1 Then PictureBox1.Refresh()
                If Me.SelectedViewPort = 2 Then Pic_ViewPort2.Refresh()
                If Me.SelectedViewPort = 3 Then Pic_ViewPort3.Refresh()
                If Me.SelectedViewPort = 4 Then Pic_ViewPort4.Refresh()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the alog handler, but the stored item comes from Panels instead of Alogs.
    ''' </summary>
    Private Sub Atv_Panels_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)

        '2.00.05 - Select Alog after Double Click (Previously a Single Click was used. However, that caused a lot of problems)
        If SelectedNode Is Nothing Then SelectedNode = "0"

        If DFD(CInt(SelectedNode)).IsValid Then

            If Not DuelModeActive Then

                Me.SelectedViewPort = 1
                Me.ViewPortPanels(Me.SelectedViewPort) = Panels(CInt(SelectedNode)) 'Get The Saved Alog
                PictureBox1.Refresh()

            Else 'DuelView is On, so update the selected View Panel only

                Me.ViewPortPanels(Me.SelectedViewPort) = Panels(CInt(SelectedNode)) 'Get The Saved Alog

                'Check to see which ViewPort Panel needs Updating
                If Me.SelectedViewPort = 1 Then PictureBox1.Refresh()
                If Me.SelectedViewPort = 2 Then Pic_ViewPort2.Refresh()
                If Me.SelectedViewPort = 3 Then Pic_ViewPort3.Refresh()
                If Me.SelectedViewPort = 4 Then Pic_ViewPort4.Refresh()
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Copies the Tag of each calibration, instrument, gate, DAC, AVG, AWS, AGC, TCG, video,
    ''' utility, BEA and API field into its name label. If one read throws, the labels already set
    ''' keep their new text and the rest keep their old text.
    ''' </summary>
    Private Sub Refresh_CalTab_Labels(ByVal DFD As DFDType)

        Try

            Lbl_Range_Name.Text = DFD.CAL.Range.Tag
            Lbl_Delay_Name.Text = DFD.CAL.Delay.Tag
            Lbl_Velocity_Name.Text = DFD.CAL.Velocity.Tag
            Lbl_Zero_Name.Text = DFD.CAL.Zero.Tag
            Lbl_Gain_Name.Text = DFD.CAL.Gain.Tag
            Lbl_RefGain_Name.Text = DFD.CAL.RefGain.Tag

            'Instrument Parameters
            Lbl_Frequency_Name.Text = DFD.AMP.Frequency.Tag
            Lbl_Detect_Name.Text = DFD.AMP.Detector.Tag
            Lbl_Contour_Name.Text = DFD.AMP.Contour.Tag
            Lbl_Reject_Name.Text = DFD.AMP.Reject.Tag

            Lbl_TXPRFMax_Name.Text = DFD.TX.PRFMax.Tag
            lbl_TxWidth_Name.Text = DFD.TX.Width.Tag
            Lbl_Volts_Name.Text = DFD.TX.Volts.Tag
            Lbl_Edge_Name.Text = DFD.TX.Edge.Tag
            Lbl_Type_Name.Text = DFD.TX.mode.Tag

            Lbl_MeasMode_Name.Text = DFD.MEAS.mode.Tag
            Lbl_Hud_Name.Text = DFD.MEAS.Hud.Tag
            Lbl_Trig_Mode_Name.Text = DFD.MEAS.Trigger.Tag
            Lbl_TMin_Name.Text = DFD.MEAS.TMin.Tag
            Lbl_Blank_Name.Text = DFD.MEAS.Blanking.Tag
            Lbl_Angle_Name.Text = DFD.MEAS.Angle.Tag
            Lbl_Thick_Name.Text = DFD.MEAS.Thick.Tag
            Lbl_Xoff_Name.Text = DFD.MEAS.Offset.Tag
            Lbl_Distance_Name.Text = DFD.MEAS.Distance.Tag
            Lbl_Height_Name.Text = DFD.MEAS.height.Tag

            ' Gate index 0 feeds the G1 labels, index 1 the G2 labels and index 2 the IFT labels.
            Lbl_G1_Start_Name.Text = DFD.GATE(0).Start.Tag
            Lbl_G1State_Name.Text = DFD.GATE(0).State.Tag
            Lbl_G1Level_Name.Text = DFD.GATE(0).Level.Tag
            Lbl_G1Stop_Name.Text = DFD.GATE(0).Width.Tag

            Lbl_G2_Start_Name.Text = DFD.GATE(1).Start.Tag
            Lbl_G2State_Name.Text = DFD.GATE(1).State.Tag
            Lbl_G2Level_Name.Text = DFD.GATE(1).Level.Tag
            Lbl_G2Stop_Name.Text = DFD.GATE(1).Width.Tag

            Lbl_IFT_Start_Name.Text = DFD.GATE(2).Start.Tag
            Lbl_IFTState_Name.Text = DFD.GATE(2).State.Tag
            Lbl_IFTLevel_Name.Text = DFD.GATE(2).Level.Tag
            Lbl_IFTStop_Name.Text = DFD.GATE(2).Width.Tag

            Lbl_DACMode_Name.Text = DFD.DAC.mode.Tag
            Lbl_DACTrigger_Name.Text = DFD.DAC.Trigger.Tag
            Lbl_CurveSelect_Name.Text = DFD.DAC.CurveSelect.Tag
            Lbl_DAC_REFGain_Name.Text = DFD.DAC.RefGain.Tag
            Lbl_DAC_Delay_Name.Text = DFD.DAC.Delay.Tag
            Lbl_DACRange.Text = DFD.DAC.Range.Tag

            Lbl_AVGMode_Name.Text = DFD.AVG.mode.Tag
            Lbl_AVGTrigger_Name.Text = DFD.AVG.Trigger.Tag
            Lbl_AVGFrequency_Name.Text = DFD.AVG.ProbeFreq.Tag
            Lbl_AVGTBVel_Name.Text = DFD.AVG.testVelocity.Tag
            Lbl_AVGMattDB_Name.Text = DFD.AVG.MatdB.Tag
            Lbl_AVGRefSize_Name.Text = DFD.AVG.HoleRef.Tag
            Lbl_AVGRefType_Name.Text = DFD.AVG.HoleType.Tag

            Lbl_AWS_Mode_Name.Text = DFD.AWS.mode.Tag
            Lbl_AWS_IndLevel_Name.Text = DFD.AWS.IndLevel.Tag
            Lbl_AWS_Ref_Name.Text = DFD.AWS.Reference.Tag
            Lbl_AWS_IndRating_Name.Text = DFD.AWS.IndRating.Tag
            Lbl_AWS_AttFactor.Text = DFD.AWS.AttFactor.Tag

            Lbl_AGC_Height_Name.Text = DFD.AGC.height.Tag
            Lbl_AGC_Mode_Name.Text = DFD.AGC.mode.Tag

            Lbl_TCG_Mode_Name.Text = DFD.TCG.mode.Tag
            Lbl_TCGRange_Name.Text = DFD.TCG.Range.Tag
            Lbl_TCGDelay_Name.Text = DFD.TCG.Delay.Tag
            Lbl_TCGRefGain_Name.Text = DFD.TCG.TCGRefGain.Tag
            ' Lbl_CurveSelect_Name was already set from the DAC group, so the TCG tag written here
            ' is what remains displayed.
            Lbl_CurveSelect_Name.Text = DFD.TCG.CurveSelect.Tag

            Lbl_Screen_Type_Name.Text = DFD.VIDEO.ScreenType.Tag
            Lbl_Brightness_Name.Text = DFD.VIDEO.Brightness.Tag
            Lbl_Graticle_Name.Text = DFD.VIDEO.Graticule.Tag

            Lbl_Utils_Units_Name.Text = DFD.UTILS.Units.Tag
            Lbl_Units_Alarm_Name.Text = DFD.UTILS.Alarm.Tag
            Lbl_Utils_Click_Name.Text = DFD.UTILS.Click.Tag
            Lbl_Utils_Smooth_Name.Text = DFD.UTILS.Smooth.Tag

            Lbl_BEAMode_Name.Text = DFD.BEA.mode.Tag
            Lbl_BEAAttenuation_Name.Text = DFD.BEA.Attenuation.Tag
            Lbl_BEAStartPos_Name.Text = DFD.BEA.StartPos.Tag

            'API
            Lbl_API_Mode_Label.Text = DFD.API.State.Tag
            Lbl_API_KFactor_Label.Text = DFD.API.KFactor.Tag
            Lbl_API_Di_Label.Text = DFD.API.DepthIndication.Tag
            Lbl_API_Dr_Label.Text = DFD.API.DepthReference.Tag

        Catch
            ' Errors are reported with code 4007 and not rethrown, so the caller carries on with
            ' partly updated labels.
            MsgBox(My.Resources.RS_ErrorCode & "4007 - Error in Refresh_CalTab_Labels")
        End Try

    End Sub

#End Region

End Class
