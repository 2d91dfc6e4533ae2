Partial Public Class Frm_AdvThicknessDataView
    Inherits System.Windows.Forms.Form

#Region " Form Event / Methods "

    Private Sub Frm_AdvThicknessDataView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Refresh repaints a visible viewport straight away, so the paint handler below can run
        ' during Load and needs PCDataFile(0).Alogs(0) already in place.
        Pic_AlogViewPort.Refresh()
        Pic_BScanViewPort.Refresh()
        ' Setting the index needs the list to hold at least one item. Index 0 is the colour mode
        ' Populate_Grid receives until the user picks another.
        CMB_GridViewColourMode.SelectedIndex = 0
        ' Hide the column and row headers of the thickness grid
        GrdView_Thicknesses.ColumnHeadersVisible = False
        GrdView_Thicknesses.RowHeadersVisible = False
        ' Hide the export to excel buttons
        Grp_Excel.Visible = False
        'Manages the drop down buttons for this form
        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_SaveFile, 2, False)
        ' Load turns these main-container buttons off each time this view opens, all with the same
        ' arguments.
        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_PlanView, 2, False)
        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_DataView, 2, False)
        Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_BLNView, 2, False)
        Frm_MainContainer.Set_Btn_SaveIPState(False)
        Frm_MainContainer.Set_Btn_ExportData_State(False)
        'Show blank calibration data by default
        Display_Blank_Cal()

    End Sub

#End Region

#Region " Alog viewport Drawing Routine "

    ''' <summary>
    ''' Every paint draws the graticule from PCDataFile(0).Alogs(0), so at least one data file
    ''' holding at least one A-log must be loaded before this control paints, or the index fails.
    ''' The graticule is drawn first so that the trace, and then the gates, paint over it.
    ''' </summary>
    Private Sub Pic_AlogViewPort_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic_AlogViewPort.Paint

        'Draw the thickness graticale background
        GD_DrawGraticale(sender, e, Pic_AlogViewPort, PCDataFile(0).Alogs(0))
        'Display the Alog
        GD_DisplayThicknessAlog(sender, e)
        'Display Thickness Gates
        GD_DisplayThicknessGates(sender, e)

    End Sub

#End Region

#Region " Thickness Values Display & PCDTT file "

    Private Sub Display_Thickness_Readings()

        ' The grid colouring follows whichever mode is selected in CMB_GridViewColourMode at the
        ' time of the call. Load selects index 0 before this can run.
        Populate_Grid(CMB_GridViewColourMode.SelectedIndex, 0)

    End Sub

    'Blank cal data when no result for a channel is obtained
    Private Sub Display_Blank_Cal()

        'Set the Bscan viewport to invisible
        Pic_BScanViewPort.Visible = False
        'Set the Alog viewport to invisible
        Pic_AlogViewPort.Visible = False
        'Make the calibration grid visible
        Grp_Calibration.Visible = True
        ' BringToFront puts the group at the top of the z-order so controls sharing its area
        ' cannot cover it.
        Grp_Calibration.BringToFront()
        'Display the calibration data
        Txt_Cal_Thickness.Text = "--"
        ' Every field gets the same "--" so a channel with no result never shows a figure that
        ' could pass for a reading.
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
        'Set the gate settings to null
        Txt_G1_Mode.Text = "--"
        Txt_G1_Start.Text = "--"
        Txt_G1_Stop.Text = "--"
        Txt_G1_level.Text = "--"
        Txt_G2_Mode.Text = "--"
        Txt_G2_Start.Text = "--"
        txt_G2_Stop.Text = "--"
        Txt_G2_Level.Text = "--"
        'Set the notes to null
        Txt_Note1.Text = "--"
        Txt_Note2.Text = "--"
        Txt_Note3.Text = "--"
        Txt_Note4.Text = "--"

    End Sub

#End Region

End Class
