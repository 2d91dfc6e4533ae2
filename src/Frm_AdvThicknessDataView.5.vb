' Moves inspection plans between the in-memory InspectionPlans array, plan files and the
' WBk_View_Mapping spreadsheet view. Building a fresh workbook writes a settings sheet whose
' header, version, group ID and grid-size cells are the ones later read back to check an opened
' workbook. Only after those checks pass are the readings for Current_IP written into that
' workbook's grid. Plan data is saved and opened as .sip (single plan) or .sic (collection) files,
' after which the plan tree is rebuilt from the valid slots. The loading and generating methods
' take the view's lock and release it in a Finally block, so it is freed even when a step throws.
Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Forms
Imports DevComponents.AdvTree
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports System
Imports System.Math
Partial Public Class Frm_AdvThicknessDataView
    Inherits System.Windows.Forms.Form

#Region "IMPORT EXPORT"

    ''' <summary>
    ''' Lets the user pick a workbook and checks that its settings sheet holds the current plan's
    ''' group ID in E1 and its row and column counts in D5 and F5. It then writes the plan's
    ''' thickness grid into the location sheet. Returns True only when every check passes and the
    ''' readings are written; a cancelled or failed open returns False with no message.
    ''' </summary>
    Public Function Export_to_InspectionPlan() As Boolean
        Dim StartingCell As String
        Dim ColumnEnd As String
        Dim SpreadGroupID As String
        Dim InspGroupID As String = ""
        Dim CurrCell As String = ""
        Dim Count1 As Integer
        Dim Count2 As Integer
        Dim Success As Boolean
        Dim mWindow As SpreadsheetGear.Windows.Forms.WorkbookView

        mWindow = WBk_View_Mapping

        Success = False

        ' The value passed in is not used as a path: OpenExcelFile overwrites it through ByRef
        ' with the dialog's file name and returns True only in that case, so LoadFileIntoSpread
        ' always receives the chosen file.
        InspGroupID = InspectionPlans(Current_IP).ISP_Settings.GroupID & "*"
        If (OpenExcelFile(InspGroupID)) Then
            LoadFileIntoSpread(InspGroupID)
            ' Narrow layout, the same sizes ExpandSplit_ExpandedChanged uses for the expanded
            ' state.
            Grp_Excel.Width = 324
            WBk_View_Mapping.Width = 292
            ' LoadFileIntoSpread leaves the settings sheet active, so these cells follow the
            ' layout written by Generate_Inspection_Plan_SettingsPage_From_Struct: E1 group ID, D5
            ' row count, F5 column count.
            SpreadGroupID = GetValueFromCell(mWindow, "E1")
            StartingCell = GetValueFromCell(mWindow, "D5")
            ColumnEnd = GetValueFromCell(mWindow, "F5")
            If (SpreadGroupID = InspectionPlans(Current_IP).ISP_Settings.GroupID) Then
                ' StartingCell holds the row count read from D5; both grid dimensions must match
                ' the plan exactly before any reading is written.
                If (StartingCell = InspectionPlans(Current_IP).ISP_Settings.Grid_Row_Max And ColumnEnd = InspectionPlans(Current_IP).ISP_Settings.Grid_Colm_Max) Then
                    ' Same sheet-name rule as the generators: the location ID, or "Inspection
                    ' Plan" when it is empty.
                    SpreadGearFunctions.Set_Active_Worksheet(WBk_View_Mapping, If(InspectionPlans(Current_IP).ISP_Settings.Location_ID = "", "Inspection Plan", InspectionPlans(Current_IP).ISP_Settings.Location_ID))
                    For Count1 = 0 To InspectionPlans(Current_IP).ISP_Settings.Grid_Row_Max - 1
                        For Count2 = 0 To InspectionPlans(Current_IP).ISP_Settings.Grid_Colm_Max - 1
                            ' Readings start at B2, leaving row 1 and column A for labels; + binds
                            ' before &, so Count1 = 4, Count2 = 3 gives Chr(66 + 3) & 6 = "E6".
                            ' Letters come from character arithmetic, so this form covers columns
                            ' B through Z.
                            CurrCell = Chr(Asc("B") + Count2) & Count1 + 2
                            SpreadGearFunctions.SetCell_to_Value(WBk_View_Mapping, CurrCell, InspectionPlans(Current_IP).ThicknessReadings(Count1, Count2).Thickness)
                        Next
                    Next
                    Grp_Excel.Visible = True

                    Frm_MainContainer.SetButtonState(Frm_MainContainer.Btn_PlanView, 2, True)
                    Grp_Calibration.Visible = False
                    Grp_ScanDetails.Visible = False
                    Success = True
                Else
                    MsgBox(My.Resources.RS_RowCol_Error_Message)
                End If
            Else
                MsgBox(My.Resources.RS_FileID_Error)
            End If
        End If
        Return Success
    End Function

    ''' <summary>
    ''' Shows the open dialog and loads the chosen workbook into the view. On OK, FilePath is
    ''' overwritten with the chosen name for the caller; any exception while loading is caught and
    ''' reported only as False.
    ''' </summary>
    Public Function OpenExcelFile(ByRef FilePath As String) As Boolean

        Dim Success As Boolean = False

        Try
            ' The view is locked before its workbook is replaced; the Finally releases it on every
            ' path, including a cancelled dialog.
            WBk_View_Mapping.GetLock()
            If Dlg_OpenInspectionPlan.ShowDialog = Windows.Forms.DialogResult.OK Then
                'set the file name
                FilePath = Dlg_OpenInspectionPlan.FileName
                Dim mWorkSpreadsheetGear As SpreadsheetGear.IWorkbook = SpreadsheetGear.Factory.GetWorkbook(FilePath, System.Globalization.CultureInfo.CurrentCulture)
                WBk_View_Mapping.ActiveWorkbook = mWorkSpreadsheetGear
                Success = True
            End If

        Catch ex As Exception
            Success = False
        Finally
            WBk_View_Mapping.ReleaseLock()
        End Try
        Return Success

    End Function

    ''' <summary>
    ''' Reloads the file, activates the settings sheet and compares A1 with
    ''' InspectionPlanHeaderString and C1 with WorksheetVersion. It has no Return, so callers get
    ''' the Boolean default False; exceptions are not caught here and propagate once the lock is
    ''' released.
    ''' </summary>
    Public Function LoadFileIntoSpread(ByVal FilePath As String) As Boolean

        Dim mWorkSpreadsheetGear As SpreadsheetGear.IWorkbook
        Dim CellValue As SpreadsheetGear.IRange

        WBk_View_Mapping.GetLock()
        Dim SpreadHeaderText As String = ""
        Dim SpreadVersion As String = ""

        Try
            mWorkSpreadsheetGear = SpreadsheetGear.Factory.GetWorkbook(FilePath, System.Globalization.CultureInfo.CurrentCulture)
            ' The workbook is attached here, before the header and version checks, so a file that
            ' fails them stays loaded in the view.
            WBk_View_Mapping.ActiveWorkbook = mWorkSpreadsheetGear
            Set_Active_Worksheet(WBk_View_Mapping, My.Resources.RS_Settings_Title)
            CellValue = WBk_View_Mapping.ActiveWorksheet.Cells("A1")
            SpreadHeaderText = CellValue.Text
            If (SpreadHeaderText = InspectionPlanHeaderString) Then
                CellValue = WBk_View_Mapping.ActiveWorksheet.Cells("C1")
                SpreadVersion = CellValue.Text
                ' Val reads the leading number, so versions compare numerically and non-numeric
                ' text counts as 0; only a file newer than WorksheetVersion triggers the warning.
                If (Val(SpreadVersion) <= Val(WorksheetVersion)) Then
                    'load file
                    WBk_View_Mapping.ActiveWorkbook = mWorkSpreadsheetGear
                Else
                    'inform the user that the spreadsheet is a more recent version
                    MsgBox(My.Resources.RS_WorkSheetWarning)
                End If
            End If
        Finally
            WBk_View_Mapping.ReleaseLock()
        End Try

    End Function

    ''' <summary>
    ''' Saves the current plan as a .sip file or, for a .sic name, every valid plan slot into one
    ''' file; the current plan must be valid even for a collection save. Returns True after any
    ''' confirmed dialog, even if the name matched neither extension; a cancelled dialog reaches the
    ''' end without Return, giving False.
    ''' </summary>
    Public Function Save_InspectionData() As Boolean
        Dim count As Integer
        If (InspectionPlans(Current_IP).IsValid) Then
            If (Dlg_SaveInspectionData.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                RemoveOldFile(Dlg_SaveInspectionData.FileName)

                ' InStr matches ".sip" anywhere in the lower-cased name, not only at the end, and
                ' is tested before ".sic".
                If (InStr(Dlg_SaveInspectionData.FileName.ToLower, ".sip")) > 0 Then
                    'this is an individual file save the indicated plan number
                    SaveInspectionPlan_to_File(Current_IP, Dlg_SaveInspectionData.FileName)
                ElseIf (InStr(Dlg_SaveInspectionData.FileName.ToLower, ".sic") > 0) Then
                    'this is an group of plans for the collection scroll through the collection and save all non-empty plans
                    For count = 1 To InspectionPlans.GetUpperBound(0)
                        ' The loop starts at slot 1, so slot 0 is never written into a collection,
                        ' while Update_Plan_List lists slots from 0.
                        If (InspectionPlans(count).IsValid) Then
                            ' Every valid plan is written to the same file name in turn; how
                            ' successive writes combine is decided by SaveInspectionPlan_to_File.
                            SaveInspectionPlan_to_File(count, Dlg_SaveInspectionData.FileName)
                        End If
                    Next
                End If
                Return True
            End If
        Else
            MsgBox(My.Resources.RS_No_Plan, MsgBoxStyle.Information)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Opens a .sip into the next free plan slot or hands a .sic to the collection loader, then
    ''' rebuilds the plan tree.
    ''' </summary>
    Public Function Open_InspectionData() As Boolean
        If (Dlg_OpenSipFile.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            If (InStr(Dlg_OpenSipFile.FileName.ToLower, ".sip")) > 0 Then
                'this is an individual plan, add it to the new plan
                OpenInspectionPlan_from_file(GetNextFreeSlot(), Dlg_OpenSipFile.FileName)
            ElseIf (InStr(Dlg_OpenSipFile.FileName.ToLower, ".sic") > 0) Then
                'this is a collection
                OpenInspectionCollection_from_File(Dlg_OpenSipFile.FileName)
            Else
                MsgBox(My.Resources.RS_Unknown_File_Format, MsgBoxStyle.Exclamation)
            End If
            ' Runs after every confirmed dialog, including an unrecognised format, so the tree
            ' reflects whatever the loaders changed.
            Update_Plan_List()

        End If
    End Function

    ''' <summary>
    ''' Rebuilds the tree from scratch: one root with Tag "0", then one child per valid slot whose
    ''' Tag is the integer slot index into InspectionPlans. It scans slots 0 to 100, so
    ''' InspectionPlans needs at least 101 elements.
    ''' </summary>
    Private Sub Update_Plan_List()
        Dim mNewRoot As Node
        Dim mNewPlanNode As Node
        Dim count As Integer
        Trv_Plans.Nodes.Clear()
        mNewRoot = New Node
        mNewRoot.Text = My.Resources.RS_Inspection_Plan_Title
        mNewRoot.Tag = "0"
        Trv_Plans.Nodes.Add(mNewRoot)

        For count = 0 To 100
            If (InspectionPlans(count).IsValid) Then
                mNewPlanNode = New Node
                mNewPlanNode.Tag = count
                ' Leading spaces are trimmed before the empty test, so a location ID made only of
                ' spaces falls back to the slot name; slot 7 then shows "Plan 7".
                If (InspectionPlans(count).ISP_Settings.Location_ID.TrimStart(" "c) = "") Then
                    mNewPlanNode.Text = "Plan " & count
                Else
                    mNewPlanNode.Text = InspectionPlans(count).ISP_Settings.Location_ID
                End If
                ' eTreeAction.Code marks the add as made by code rather than by the user.
                mNewRoot.Nodes.Add(mNewPlanNode, eTreeAction.Code)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Resizes and moves the Excel group with the splitter: collapsed gives the wide view (group
    ''' 662, sheet 630 at x 350), expanded the narrow one (324 and 292 at x 688), the sheet staying
    ''' 32 pixels narrower than its group in both. On expanding, ChangeViewType(2) is reapplied
    ''' while the range view button is checked.
    ''' </summary>
    Private Sub ExpandSplit_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandSplit.ExpandedChanged

        Dim PlanView As System.Drawing.Point = New Point(688, 12)
        Dim DefView As System.Drawing.Point = New Point(350, 12)
        If Not ExpandSplit.Expanded Then
            Grp_Excel.Width = 662
            WBk_View_Mapping.Width = 630
            Grp_Excel.Location = DefView
        Else
            Grp_Excel.Width = 324
            WBk_View_Mapping.Width = 292
            Grp_Excel.Location = PlanView
            If (Frm_MainContainer.Btn_RangeView.Checked = True) Then
                ChangeViewType(2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Order matters: old sheets are removed and the settings sheet is added first, then the
    ''' location sheet is added and activated. Generate_Data_Table runs last because it fills cells
    ''' on that location sheet, which it finds by name.
    ''' </summary>
    Public Sub Export_To_Fresh_Excel()
        RemoveWorksheets(WBk_View_Mapping)
        Generate_Inspection_Plan_SettingsPage_From_Struct()
        Generate_Inspection_Worksheet()
        ToggleExcelView()
        Generate_Data_Table()
    End Sub

    ''' <summary>
    ''' Fills the readings for Current_IP into the location sheet. Grid mode 0 writes only the first
    ''' column; other modes write Grid_Colm_Max columns. Any error is reported as code 2002 and the
    ''' lock is still released.
    ''' </summary>
    Public Sub Generate_Data_Table()
        Dim mCellID As String
        Dim mCellValue As String
        Dim mReading As Double
        Dim mColumnCount As Integer = 1
        Dim aCount As Integer
        Dim bCount As Integer

        Try
            WBk_View_Mapping.GetLock()
            Dim mWorkBook As SpreadsheetGear.IWorkbook = WBk_View_Mapping.ActiveWorkbook
            Dim mWorksheets As SpreadsheetGear.IWorksheets = mWorkBook.Worksheets
            Dim mInsString As String = InspectionPlans(Current_IP).ISP_Settings.Location_ID
            If (mInsString = "") Then mInsString = "Inspection Plan"

            SpreadGearFunctions.Set_Active_Worksheet(WBk_View_Mapping, mInsString)

            If (InspectionPlans(Current_IP).ISP_Settings.Grid_Mode = 0) Then
                mColumnCount = 1
            Else
                mColumnCount = Val(InspectionPlans(Current_IP).ISP_Settings.Grid_Colm_Max)
            End If

            For aCount = 0 To (Val(InspectionPlans(Current_IP).ISP_Settings.Grid_Row_Max) - 1)
                For bCount = 0 To (mColumnCount - 1)
                    ' bCount + 2 and aCount + 2 put the first reading at column index 2 in row 2,
                    ' the same offsets the header row and row labels of
                    ' Generate_Inspection_Worksheet use; aCount = 0, bCount = 0 gives index 2 in
                    ' row 2.
                    mCellID = SpreadGearFunctions.Get_ColAlpha_From_Int(bCount + 2) & (aCount + 2)
                    mReading = InspectionPlans(Current_IP).ThicknessReadings(aCount, bCount).Thickness
                    ' A thickness of exactly 100000 is shown as a dashed placeholder instead of a
                    ' number.
                    If (mReading = 100000) Then
                        mCellValue = "--------"
                    Else
                        ' Assigning the Double to a String formats it with the current culture.
                        mCellValue = mReading
                    End If
                    SetCell_to_Value(WBk_View_Mapping, mCellID, mCellValue)
                Next
            Next
        Catch ex As Exception
            MsgBox(My.Resources.RS_ErrorCode + "2002" + " - " + "Generate Data Table Error")
        Finally
            WBk_View_Mapping.ReleaseLock()
        End Try

    End Sub

    ''' <summary>
    ''' Adds a sheet named after the location (or "Inspection Plan") and activates it. It writes
    ''' column headers in row 1 and row labels in column A around the reading grid, shading each
    ''' column's data cells light grey. Errors are reported as code 2002.
    ''' </summary>
    Private Sub Generate_Inspection_Worksheet()
        Dim mCellID As String
        Dim mWorkSpreadSheet As SpreadsheetGear.IWorkbook = WBk_View_Mapping.ActiveWorkbook
        Dim mColumnCount As Integer = 1

        'deal with the custom labels and the column offset ( aka B2)

        Try
            WBk_View_Mapping.GetLock()

            Dim mWorksheets As SpreadsheetGear.IWorksheets
            Dim mArea As SpreadsheetGear.IRange
            Dim mWorksheet As SpreadsheetGear.IWorksheet
            Dim mInsString As String
            Dim xCount As Integer
            Dim yCount As Integer
            mWorksheets = mWorkSpreadSheet.Worksheets
            mInsString = InspectionPlans(Current_IP).ISP_Settings.Location_ID

            mWorksheet = mWorkSpreadSheet.Worksheets.Add()
            If (mInsString = "") Then mInsString = "Inspection Plan"
            ' Naming the sheet right away lets Set_Active_Worksheet here and Generate_Data_Table
            ' later find it by name.
            mWorksheet.Name = mInsString
            Set_Active_Worksheet(WBk_View_Mapping, mInsString)

            If (InspectionPlans(Current_IP).ISP_Settings.Grid_Mode = 0) Then
                mColumnCount = 1
            Else
                mColumnCount = Val(InspectionPlans(Current_IP).ISP_Settings.Grid_Colm_Max)
            End If

            mArea = WBk_View_Mapping.ActiveWorksheet.Cells
            For xCount = 1 To Val(mColumnCount)
                ' The header for column xCount sits at index xCount + 1; xCount = 1 gives index 2
                ' in row 1, above the first reading column.
                mCellID = SpreadGearFunctions.Get_ColAlpha_From_Int(xCount + 1) & "1"
                If (InspectionPlans(Current_IP).ISP_Settings.Has_Custom_Labels) Then
                    ' Custom labels are zero-based, so label 0 heads the first reading column.
                    SpreadGearFunctions.SetCell_to_Value(WBk_View_Mapping, mCellID, InspectionPlans(Current_IP).XCustomLabels.Label(xCount - 1))
                Else
                    SpreadGearFunctions.SetCell_to_Value(WBk_View_Mapping, mCellID, SpreadGearFunctions.Get_ColAlpha_From_Int(xCount))
                End If
                ' The four-index Item form takes zero-based row1, column1, row2, column2. With
                ' Grid_Row_Max = 10 and xCount = 1 it shades B2:B11, exactly the cells
                ' Generate_Data_Table fills for that column.
                mArea.Item(1, xCount, Val(InspectionPlans(Current_IP).ISP_Settings.Grid_Row_Max), xCount).Interior.Color = Color.LightGray
            Next
            For yCount = 1 To Val(Val(InspectionPlans(Current_IP).ISP_Settings.Grid_Row_Max))
                ' Row labels go into A2 onward, one per grid row; the default labels are the
                ' 1-based row numbers.
                mCellID = "A" & yCount + 1
                If (InspectionPlans(Current_IP).ISP_Settings.Has_Custom_Labels) Then
                    SpreadGearFunctions.SetCell_to_Value(WBk_View_Mapping, mCellID, InspectionPlans(Current_IP).YCustomLabels.Label(yCount - 1))
                Else
                    SpreadGearFunctions.SetCell_to_Value(WBk_View_Mapping, mCellID, yCount)
                End If
            Next
        Catch ex As Exception
            MsgBox(My.Resources.RS_ErrorCode + "2002" + " - " + "Generate Inspection Worksheet Error")
        Finally
            WBk_View_Mapping.ReleaseLock()
        End Try
    End Sub

    Public Sub Generate_Readings_Data()

    End Sub

    ''' <summary>
    ''' Adds the settings sheet and writes the plan's settings into fixed cells. A1 and C1 are read
    ''' back by LoadFileIntoSpread, E1 by Export_to_InspectionPlan and Save_Merge_ExcelFile, and D5
    ''' and F5 by Export_to_InspectionPlan, so moving any of them breaks those readers. Errors are
    ''' reported as code 2001.
    ''' </summary>
    Public Sub Generate_Inspection_Plan_SettingsPage_From_Struct()
        Dim mWindow As SpreadsheetGear.Windows.Forms.WorkbookView
        Dim mWorkSpreadsheetGear As SpreadsheetGear.IWorkbook
        Dim mWorksheet As SpreadsheetGear.IWorksheet

        mWindow = WBk_View_Mapping
        mWorkSpreadsheetGear = WBk_View_Mapping.ActiveWorkbook

        Try
            mWindow.GetLock()
            mWorksheet = mWorkSpreadsheetGear.Worksheets.Add()
            mWorksheet.Name = My.Resources.RS_Settings_Title

            Set_Active_Worksheet(mWindow, My.Resources.RS_Settings_Title)
            SetCell_to_Value(mWindow, "A1", My.Resources.RS_InspectionPlanHeaderString)
            SetCell_to_Value(mWindow, "B1", My.Resources.RS_WorkSheetVersionHeading)
            SetCell_to_Value(mWindow, "C1", My.Resources.RS_WorksheetVersion)
            SetCell_to_Value(mWindow, "E1", InspectionPlans(Current_IP).ISP_Settings.GroupID)
            SetCell_to_Value(mWindow, "A3", My.Resources.RS_Location_Heading)
            SetCell_to_Value(mWindow, "B3", InspectionPlans(Current_IP).ISP_Settings.Location_ID)
            SetCell_to_Value(mWindow, "A4", My.Resources.RS_Location_Description)
            SetCell_to_Value(mWindow, "B4", InspectionPlans(Current_IP).ISP_Settings.Location_Notes)

            'residual grid mode
            SetCell_to_Value(mWindow, "A5", My.Resources.RS_Grid_Mode)
            ' GridModeOptions, and StoreModeOptions below, are indexed directly by the stored mode
            ' values, so those values must be valid indexes into them.
            SetCell_to_Value(mWindow, "B5", GridModeOptions(InspectionPlans(Current_IP).ISP_Settings.Grid_Mode))

            SetCell_to_Value(mWindow, "C5", My.Resources.RS_ROWS)
            SetCell_to_Value(mWindow, "D5", InspectionPlans(Current_IP).ISP_Settings.Grid_Row_Max)
            ' F5 is written only for grid modes 1 and above; in mode 0 the sheet holds no column
            ' count.
            If (InspectionPlans(Current_IP).ISP_Settings.Grid_Mode >= 1) Then
                SetCell_to_Value(mWindow, "E5", My.Resources.RS_Columns)
                SetCell_to_Value(mWindow, "F5", InspectionPlans(Current_IP).ISP_Settings.Grid_Colm_Max)
                SetCell_to_Value(mWindow, "A6", My.Resources.RS_Increment_Mode)
                If (InspectionPlans(Current_IP).ISP_Settings.inc_Mode = 1) Then
                    SetCell_to_Value(mWindow, "B6", My.Resources.RS_IncMode1)
                Else
                    SetCell_to_Value(mWindow, "B6", My.Resources.RS_IncMode2)
                End If
                If (InspectionPlans(Current_IP).ISP_Settings.Grid_Mode = 2) Then
                    SetCell_to_Value(mWindow, "G5", My.Resources.RS_Sheets)
                    SetCell_to_Value(mWindow, "H5", "")
                End If
            Else
                SetCell_to_Value(mWindow, "A6", My.Resources.RS_Increment_Mode)
                SetCell_to_Value(mWindow, "B6", "N/A")
            End If

            SetCell_to_Value(mWindow, "A7", My.Resources.RS_Store_Mode)
            SetCell_to_Value(mWindow, "B7", StoreModeOptions(InspectionPlans(Current_IP).ISP_Settings.Grid_Store_Mode))

            SetCell_to_Value(mWindow, "A8", My.Resources.RS_Alarms_Label)
            SetCell_to_Value(mWindow, "B8", My.Resources.RS_Alarms_Min)
            ' Alarm limits are written as fixed "-1" text rather than taken from the plan.
            SetCell_to_Value(mWindow, "C8", "-1")
            SetCell_to_Value(mWindow, "D8", My.Resources.RS_Alarms_Max)
            SetCell_to_Value(mWindow, "E8", "-1")

            SetCell_to_Value(mWindow, "A9", My.Resources.RS_Previous_Readings)
            If (InspectionPlans(Current_IP).ISP_Settings.Has_Previous_Readings) Then
                SetCell_to_Value(mWindow, "B9", My.Resources.RS_TRUE)
            Else
                SetCell_to_Value(mWindow, "B9", My.Resources.RS_FALSE)
            End If
            SetCell_to_Value(mWindow, "A10", My.Resources.RS_Sequence_Text)

            If (InspectionPlans(Current_IP).ISP_Settings.Has_Custom_Labels) Then
                SetCell_to_Value(mWindow, "B10", My.Resources.RS_TRUE)
            Else
                SetCell_to_Value(mWindow, "B10", My.Resources.RS_FALSE)
            End If

            ' For Modeltype 5 only, user notes 1 through 15 are written to rows 14 to 28, each row
            ' numbered in column A.
            If (comms_module.Ref_Info_DFD.Modeltype = 5) Then
                SetCell_to_Value(mWindow, "A13", My.Resources.RS_Notes_Label)
                SetCell_to_Value(mWindow, "A14", "1")
                SetCell_to_Value(mWindow, "B14", InspectionPlans(Current_IP).ISP_Settings.User_Notes(1))
                SetCell_to_Value(mWindow, "A15", "2")
                SetCell_to_Value(mWindow, "B15", InspectionPlans(Current_IP).ISP_Settings.User_Notes(2))
                SetCell_to_Value(mWindow, "A16", "3")
                SetCell_to_Value(mWindow, "B16", InspectionPlans(Current_IP).ISP_Settings.User_Notes(3))
                SetCell_to_Value(mWindow, "A17", "4")
                SetCell_to_Value(mWindow, "B17", InspectionPlans(Current_IP).ISP_Settings.User_Notes(4))
                SetCell_to_Value(mWindow, "A18", "5")
                SetCell_to_Value(mWindow, "B18", InspectionPlans(Current_IP).ISP_Settings.User_Notes(5))
                SetCell_to_Value(mWindow, "A19", "6")
                SetCell_to_Value(mWindow, "B19", InspectionPlans(Current_IP).ISP_Settings.User_Notes(6))
                SetCell_to_Value(mWindow, "A20", "7")
                SetCell_to_Value(mWindow, "B20", InspectionPlans(Current_IP).ISP_Settings.User_Notes(7))
                SetCell_to_Value(mWindow, "A21", "8")
                SetCell_to_Value(mWindow, "B21", InspectionPlans(Current_IP).ISP_Settings.User_Notes(8))
                SetCell_to_Value(mWindow, "A22", "9")
                SetCell_to_Value(mWindow, "B22", InspectionPlans(Current_IP).ISP_Settings.User_Notes(9))
                SetCell_to_Value(mWindow, "A23", "10")
                SetCell_to_Value(mWindow, "B23", InspectionPlans(Current_IP).ISP_Settings.User_Notes(10))
                SetCell_to_Value(mWindow, "A24", "11")
                SetCell_to_Value(mWindow, "B24", InspectionPlans(Current_IP).ISP_Settings.User_Notes(11))
                SetCell_to_Value(mWindow, "A25", "12")
                SetCell_to_Value(mWindow, "B25", InspectionPlans(Current_IP).ISP_Settings.User_Notes(12))
                SetCell_to_Value(mWindow, "A26", "13")
                SetCell_to_Value(mWindow, "B26", InspectionPlans(Current_IP).ISP_Settings.User_Notes(13))
                SetCell_to_Value(mWindow, "A27", "14")
                SetCell_to_Value(mWindow, "B27", InspectionPlans(Current_IP).ISP_Settings.User_Notes(14))
                SetCell_to_Value(mWindow, "A28", "15")
                SetCell_to_Value(mWindow, "B28", InspectionPlans(Current_IP).ISP_Settings.User_Notes(15))
            End If

            ' Width 20 applies to the view's current selection, not to a fixed column range.
            mWindow.RangeSelection.ColumnWidth = 20

        Catch ex As Exception
            MsgBox(My.Resources.RS_ErrorCode + "2001" + " - " + "Error Generating Excel File")
        Finally
            mWindow.ReleaseLock()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the active workbook in the format chosen by the dialog filter, after activating the
    ''' settings sheet so its E1 group ID can be offered as the file name. FilterIndex is 1-based: 1
    ''' Excel8, 2 CSV, 3 OpenXMLWorkbook; any other index saves nothing. Errors show their message,
    ''' and the lock is released on every path.
    ''' </summary>
    Public Sub Save_Merge_ExcelFile()
        Dim book As IWorkbook
        Try
            WBk_View_Mapping.GetLock()

            book = WBk_View_Mapping.ActiveWorkbook
            SpreadGearFunctions.Set_Active_Worksheet(WBk_View_Mapping, My.Resources.RS_Settings_Title)
            Dlg_SaveToExcel.FileName = GetValueFromCell(WBk_View_Mapping, "E1")
            If Dlg_SaveToExcel.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Dlg_SaveToExcel.FilterIndex = 1 Then
                    book.SaveAs(Dlg_SaveToExcel.FileName, SpreadsheetGear.FileFormat.Excel8)
                ElseIf Dlg_SaveToExcel.FilterIndex = 2 Then
                    book.SaveAs(Dlg_SaveToExcel.FileName, SpreadsheetGear.FileFormat.CSV)
                ElseIf Dlg_SaveToExcel.FilterIndex = 3 Then
                    book.SaveAs(Dlg_SaveToExcel.FileName, SpreadsheetGear.FileFormat.OpenXMLWorkbook)
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            WBk_View_Mapping.ReleaseLock()
        End Try
    End Sub

#End Region

End Class
