' Builds block-location thickness tables and switches which data panel the form shows. MapFBLType
' and MapAlltoFBL walk each plan's row-by-column grid and write one Flx_ThicknessData row per
' cell, which the export button then saves as Excel or comma text. Set_Displayed_DataPanel keeps
' at most one of the scan details, Excel and conversion groups visible, and each group's
' VisibleChanged handler raises it to the front. Grid cell clicks store m_CurrentRow and
' m_CurrentColumn, which Display_DataView reuses to show wave data.
Imports System.ComponentModel

Partial Public Class Frm_AdvThicknessDataView
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills Flx_ThicknessData for the current plan only, one row per grid cell. The plan column
    ''' holds the fixed text "1", followed by column and row numbers counted from 1, then probe
    ''' zero, velocity and thickness, or "N/A" in all three when the reading is not valid.
    ''' </summary>
    Public Sub MapFBLType()

        Dim MaxColm As Integer = 0
        Dim MaxRow As Integer = 0
        Dim counter As Integer = 0

        Call Set_Displayed_DataPanel("BNL")

        ' Resetting to two rows drops any earlier table; writes start at row 1 and each is
        ' followed by Rows.Add, so one blank row always trails the data.
        Flx_ThicknessData.Rows.Count = 2
        ' A two-dimensional grid has a single column; any mode other than TwoD or Three_D leaves
        ' MaxColm at 0 and no rows are written.
        If InspectionPlans(Current_IP).ISP_Settings.Grid_Mode = GridMode.TwoD Then
            MaxColm = 1
        ElseIf InspectionPlans(Current_IP).ISP_Settings.Grid_Mode = GridMode.Three_D Then
            MaxColm = CInt(InspectionPlans(Current_IP).ISP_Settings.Grid_Colm_Max)
        End If

        MaxRow = InspectionPlans(Current_IP).ISP_Settings.Grid_Row_Max

        For Colm = 0 To MaxColm - 1
            For Row = 0 To MaxRow - 1

                ' Rows are laid out column after column: with MaxRow 4, column index 1 and row
                ' index 2 land on grid row 2 + 1 + 4 × 1 = 7.
                Flx_ThicknessData.SetData(Row + 1 + MaxRow * Colm, 1, "1")
                Flx_ThicknessData.SetData(Row + 1 + MaxRow * Colm, 2, Colm + 1)
                Flx_ThicknessData.SetData(Row + 1 + MaxRow * Colm, 3, Row + 1)
                If InspectionPlans(Current_IP).ThicknessReadings(Row, Colm).IsValid Then
                    Flx_ThicknessData.SetData(Row + 1 + MaxRow * Colm, 4, InspectionPlans(Current_IP).Calibration(Row, Colm).Probe_Zero)
                    Flx_ThicknessData.SetData(Row + 1 + MaxRow * Colm, 5, InspectionPlans(Current_IP).Calibration(Row, Colm).Velocity)
                    Flx_ThicknessData.SetData(Row + 1 + MaxRow * Colm, 6, InspectionPlans(Current_IP).ThicknessReadings(Row, Colm).Thickness)
                Else
                    Flx_ThicknessData.SetData(Row + 1 + MaxRow * Colm, 4, "N/A")
                    Flx_ThicknessData.SetData(Row + 1 + MaxRow * Colm, 5, "N/A")
                    Flx_ThicknessData.SetData(Row + 1 + MaxRow * Colm, 6, "N/A")

                End If


                Flx_ThicknessData.Rows.Add()
            Next
        Next


    End Sub

    Private Sub Btn_ExportBlockLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ExportBlockLocation.Click
        ' A path containing ".xls" anywhere, which also covers ".xlsx", is saved as a workbook;
        ' every other name is written as comma-separated text of the displayed values.
        If Dlg_SaveBFLFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim TargetFile As String = Dlg_SaveBFLFile.FileName
            If InStr(TargetFile, ".xls") > 0 Then
                Flx_ThicknessData.SaveExcel(TargetFile, "", C1.Win.C1FlexGrid.FileFlags.None)
            Else
                Flx_ThicknessData.SaveGrid(TargetFile, C1.Win.C1FlexGrid.FileFormatEnum.TextComma, C1.Win.C1FlexGrid.FileFlags.AsDisplayed)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Despite its name this runs on double-click; the node's Tag must convert to an integer, and
    ''' only plan indexes above 0 switch the view.
    ''' </summary>
    Private Sub Trv_Plans_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Trv_Plans.DoubleClick
        Dim Selected_IP As Integer

        If Trv_Plans.SelectedNode Is Nothing Then Exit Sub
        Selected_IP = CInt(Trv_Plans.SelectedNode.Tag)
        If Selected_IP > 0 Then
            Call Switch_to_Inspection_Plan(Selected_IP)


        End If
    End Sub


    Private Sub GrdView_Thicknesses_MouseDown(sender As Object, e As MouseEventArgs) Handles GrdView_Thicknesses.MouseDown
        If e.Button = MouseButtons.Right Then
            CtxMenu_GridRight.Show()
        End If
    End Sub
    ''' <summary>
    ''' Copies the whole grid with header text: it selects all cells, puts them on the clipboard,
    ''' clears the selection and then calls Capture_DataGrid. Any exception, such as one from an
    ''' empty grid, shows the empty-grid message instead.
    ''' </summary>
    Private Sub CopyGridToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyGridToClipboardToolStripMenuItem.Click
        Try
            Dim cb As System.Windows.Forms.DataGridViewSelectedCellCollection
            cb = GrdView_Thicknesses.SelectedCells
            GrdView_Thicknesses.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            GrdView_Thicknesses.SelectAll()
            Clipboard.SetDataObject(GrdView_Thicknesses.GetClipboardContent())
            Clipboard.ContainsImage()
            GrdView_Thicknesses.ClearSelection()
            Call Capture_DataGrid()
        Catch ex As Exception

            MsgBox(My.Resources.RS_Empty_GridError)

        End Try
    End Sub

    Private Sub CtxMenu_GridRight_Opened(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtxMenu_GridRight.Opened
        ' Moves the menu to the pointer's screen position once it has opened.
        CtxMenu_GridRight.Left = MousePosition.X
        CtxMenu_GridRight.Top = MousePosition.Y
    End Sub
    Private Sub ExportToExcelToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        ' Passes the desktop folder, base name exportedData and extension .xls to exportExcel.
        exportExcel(Me.GrdView_Thicknesses, "exportedData", ".xls", My.Computer.FileSystem.SpecialDirectories.Desktop)

    End Sub

    Private Sub Grp_FBLConver_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grp_FBLConver.VisibleChanged
        If Grp_FBLConver.Visible Then

            Grp_FBLConver.BringToFront()
        End If
    End Sub

    Private Sub Grp_Calibration_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grp_Calibration.VisibleChanged
        If Grp_Calibration.Visible Then

            Grp_Calibration.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Hiding the Excel group also sends it behind its siblings and collapses ExpandSplit.
    ''' </summary>
    Private Sub Grp_Excel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grp_Excel.VisibleChanged
        If Grp_Excel.Visible Then

            Grp_Excel.BringToFront()
        Else
            Grp_Excel.SendToBack()
            ExpandSplit.Expanded = False

        End If
    End Sub
    ''' <summary>
    ''' When the Excel group is showing, this returns to the current view type; otherwise it asks
    ''' for the Plan panel through a resource string, which Set_Displayed_DataPanel compares against
    ''' the literal "Plan".
    ''' </summary>
    Sub ToggleExcelView()
        If Grp_Excel.Visible Then

            ChangeViewType(CurrentViewType)

        Else
            Call Set_Displayed_DataPanel(My.Resources.RS_Plan)


        End If

    End Sub

    Public Sub Display_DataView()
        Call Set_Displayed_DataPanel("Data")
        Call Display_WaveData(Current_IP, m_CurrentRow, m_CurrentColumn)
    End Sub
    Private Sub Grp_ScanDetails_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grp_ScanDetails.VisibleChanged
        If Grp_ScanDetails.Visible Then

            Grp_ScanDetails.BringToFront()
        Else
            Grp_ScanDetails.SendToBack()

        End If
    End Sub

    ''' <summary>
    ''' Each group is set from its own string comparison, so at most one of the three is visible; an
    ''' id other than Data, Plan or BNL hides all three.
    ''' </summary>
    Private Sub Set_Displayed_DataPanel(ByVal PanelID As String)
        If PanelID = "Data" Then
            Grp_ScanDetails.Visible = True
        Else
            Grp_ScanDetails.Visible = False
        End If
        If PanelID = "Plan" Then
            Grp_Excel.Visible = True
        Else
            Grp_Excel.Visible = False
        End If
        If PanelID = "BNL" Then
            Grp_FBLConver.Visible = True
        Else
            Grp_FBLConver.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Focuses the tree first; a right-click then opens the BNL menu only when SelectedIndex is 0.
    ''' </summary>
    Private Sub Trv_Plans_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Trv_Plans.MouseDown
        Trv_Plans.Select()
        If e.Button = MouseButtons.Right Then
            If Trv_Plans.SelectedIndex <> -1 Then
                If Trv_Plans.SelectedIndex = 0 Then

                    Ctx_MakeBNL.Show()
                End If
            End If
        End If
    End Sub

    Private Sub ExportAllPlansToBNLFormatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportAllPlansToBNLFormatToolStripMenuItem.Click

        Call MapAlltoFBL()
    End Sub
    Private Sub Ctx_MakeBNL_Opened(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ctx_MakeBNL.Opened
        Ctx_MakeBNL.Left = MousePosition.X
        Ctx_MakeBNL.Top = MousePosition.Y
    End Sub

    ''' <summary>
    ''' Builds one table for every valid plan in InspectionPlans, appending plans one after another
    ''' and writing the plan index into column 1 instead of a fixed value.
    ''' </summary>
    Public Sub MapAlltoFBL()

        Dim MaxColm As Integer = 0
        Dim MaxRow As Integer = 0
        Dim counter As Integer = 0
        Dim Block_counter As Integer = 1
        Call Set_Displayed_DataPanel("BNL")

        Flx_ThicknessData.Rows.Count = 2
        ' Current_IP is declared as the loop variable here, so it is local to this method and does
        ' not change the plan other methods read.
        For Current_IP As Integer = 0 To InspectionPlans.GetUpperBound(0)

            If InspectionPlans(Current_IP).IsValid Then

                ' Reset for each plan, so a plan with an unknown grid mode writes no rows instead
                ' of reusing the previous plan's column count.
                MaxColm = 0

                If InspectionPlans(Current_IP).ISP_Settings.Grid_Mode = GridMode.TwoD Then
                    MaxColm = 1
                ElseIf InspectionPlans(Current_IP).ISP_Settings.Grid_Mode = GridMode.Three_D Then
                    MaxColm = CInt(InspectionPlans(Current_IP).ISP_Settings.Grid_Colm_Max)
                End If

                MaxRow = InspectionPlans(Current_IP).ISP_Settings.Grid_Row_Max

                For Colm = 0 To MaxColm - 1
                    For Row = 0 To MaxRow - 1

                        ' Block_counter starts at 1 and is never reset, so rows run on across
                        ' plans: two plans of 3 cells each fill rows 1 to 6.
                        Flx_ThicknessData.SetData(Block_counter, 1, Current_IP)
                        Flx_ThicknessData.SetData(Block_counter, 2, Colm + 1)
                        Flx_ThicknessData.SetData(Block_counter, 3, Row + 1)
                        If InspectionPlans(Current_IP).ThicknessReadings(Row, Colm).IsValid Then
                            Flx_ThicknessData.SetData(Block_counter, 4, InspectionPlans(Current_IP).Calibration(Row, Colm).Probe_Zero)
                            Flx_ThicknessData.SetData(Block_counter, 5, InspectionPlans(Current_IP).Calibration(Row, Colm).Velocity)
                            Flx_ThicknessData.SetData(Block_counter, 6, InspectionPlans(Current_IP).ThicknessReadings(Row, Colm).Thickness)
                        Else
                            Flx_ThicknessData.SetData(Block_counter, 4, "N/A")
                            Flx_ThicknessData.SetData(Block_counter, 5, "N/A")
                            Flx_ThicknessData.SetData(Block_counter, 6, "N/A")

                        End If


                        Flx_ThicknessData.Rows.Add()

                        Block_counter += 1
                    Next
                Next
            End If
        Next

    End Sub

    Private Sub Grp_Calibration_Click(sender As Object, e As EventArgs) Handles Grp_Calibration.Click

    End Sub

    Private Sub LabelX14_Click(sender As Object, e As EventArgs) Handles Txt_ScG1_level.Click

    End Sub

    Private Sub CtxMenu_GridRight_Opening(sender As Object, e As CancelEventArgs) Handles CtxMenu_GridRight.Opening

    End Sub

    Private Sub GrdView_Thicknesses_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles GrdView_Thicknesses.CellMouseClick
        ' Stored so Display_DataView can show the same cell later; header clicks report an index
        ' of -1, which is stored and passed on unchanged.
        m_CurrentRow = e.RowIndex
        m_CurrentColumn = e.ColumnIndex
        Display_WaveData(Current_IP, m_CurrentRow, m_CurrentColumn)
    End Sub

    Private Sub Txt_Thickness_Click(sender As Object, e As EventArgs) Handles Txt_Thickness.Click

    End Sub

    Private Sub GrdView_Thicknesses_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles GrdView_Thicknesses.CellMouseDoubleClick

    End Sub
End Class
