Imports DevComponents.DotNetBar

Public Class Frm_TransferView
    ''' <summary>
    ''' Set by a right-click on either list. The view-style menu items change the View of whichever
    ''' list this holds.
    ''' </summary>
    Private CurrentListFocus As ListView
    ''' <summary>
    ''' 1 shows panels, Alogs and BScans, and 2 shows inspection plans. SetTransferViewMode turns
    ''' any other value into 0, which neither branch of the Layout handler acts on.
    ''' </summary>
    Dim TransferMode As Int32 = 1
    'Create an array to store the Panel information
    Dim ValidDFDPanels(0 To 100) As DataStructures.T_PanelInfo
    ''' <summary>
    ''' Validity flags and labels for DFD Alog stores, indexed by store number. List row r stands
    ''' for entry r + 1 because the lists count stores from 1.
    ''' </summary>
    Dim ValidDFDALogs(0 To 10000) As DataStructures.T_StoreInfo
    ''' <summary>
    ''' BScan flags, indexed like the Alog array. Populate_DFDBScan reads entries 1 to
    ''' Models.GetMaxBScans.
    ''' </summary>
    Dim ValidDFDBScans(0 To 100) As DataStructures.T_StoreInfo
    ''' <summary>
    ''' Plan flags and names for the DFD. Initialise_ValidDFDInspectionPlan replaces the whole
    ''' array, so a refresh starts from all-invalid entries.
    ''' </summary>
    Dim ValidDFDInsplan(0 To 100) As DataStructures.T_PlanInfo
    ''' <summary>
    ''' Index into PCDataFile for the PC list. Populate_PCPanels, Populate_PCAlogs and
    ''' Populate_PCBScans set it to 0, and Cmb_FileIndex sets it to 0 or 1.
    ''' </summary>
    Dim SelectedFileIndex As Int32 = 0

    ''' <summary>
    ''' 1 = panels, 2 = Alogs, 3 = BScans. It is passed as the StoreType to IsStoreUsed and
    ''' PCIsStoreUsed and chooses the branch in every transfer handler.
    ''' </summary>
    Dim SelectedViewType As Int32 = 1

    ''' <summary>
    ''' Set by Btn_DownloadCancel and cleared at the start of QuickDownload, which checks it before
    ''' each store. The Application.DoEvents calls inside the panel and Alog loops let the cancel
    ''' click run while a download is in progress.
    ''' </summary>
    Dim Download_Stop_Flag As Boolean = False

    ''' <summary>
    ''' Holds the PC-side file index and selection taken at mouse-down, which
    ''' LstView_PCMem_MouseDown turns into the drag payload string.
    ''' </summary>
    Public Structure T_StoreData
        Public FileIndex As Int32
        Public StoreIndex As ListView.SelectedIndexCollection
    End Structure

    ''' <summary>
    ''' One pending PC-to-DFD upload: PC store number, PC file index and DFD store number. isValid
    ''' False together with -1 fields marks a free slot.
    ''' </summary>
    Public Structure T_Transfer_Data
        Public PCSource As Int32
        Public PCSourceFileIndex As Int32
        Public DFDDestination As Int32
        Public isValid As Boolean
    End Structure

    ''' <summary>
    ''' Marks every slot of UploadDetailsArray free. It is called on each view switch and after a
    ''' selected upload, so stale pairs are never written. The -1 destination also keeps
    ''' IsIndexinDestinationList from matching a free slot.
    ''' </summary>
    Private Sub Init_UploadDetailArray()
        Dim index As Int32
        For index = 0 To UploadDetailsArray.GetUpperBound(0)
            UploadDetailsArray(index).PCSource = -1
            UploadDetailsArray(index).DFDDestination = -1
            UploadDetailsArray(index).PCSourceFileIndex = -1
            UploadDetailsArray(index).isValid = False
        Next
    End Sub
    ''' <summary>
    ''' 1001 pending-upload slots. The drop handler fills the first free one, and
    ''' Btn_PC_DFD_Selected_Click writes every valid one in array order.
    ''' </summary>
    Dim UploadDetailsArray(0 To 1000) As T_Transfer_Data

    ''' <summary>
    ''' Last PC selection captured by LstView_PCMem_MouseDown for the drag payload.
    ''' </summary>
    Private StoreData As T_StoreData

    ''' <summary>
    ''' Sets a panel's validity by index and gives it a default label: "Panel n" when valid, the
    ''' empty-resource text when not. Indexes up to the array's upper bound (100) are accepted.
    ''' Larger ones change nothing and return False. For example, index 7 with State True sets Label
    ''' to "Panel 7" and returns True.
    ''' </summary>
    Public Function SetValidDFDPanelsState(ByVal index As Int32, Optional ByVal State As Boolean = False) As Boolean
        Dim StateSet As Boolean = False

        If (index <= ValidDFDPanels.GetUpperBound(0)) Then

            ValidDFDPanels(index).IsValid = State
            If (State = True) Then
                ValidDFDPanels(index).Label = "Panel " & index
            Else
                ValidDFDPanels(index).Label = My.Resources.RS_Empty
            End If

            StateSet = True

        End If
        Return StateSet
    End Function

    ''' <summary>
    ''' Replaces the whole panel record at index with DataStore. Only indexes below the upper bound
    ''' (0 to 99) are written, and anything else returns False without a change.
    ''' </summary>
    Public Function SetValidDFDPanelsState(ByVal index As Int32, ByVal DataStore As DataStructures.T_PanelInfo) As Boolean
        Dim StateSet As Boolean = False

        If (index < ValidDFDPanels.GetUpperBound(0)) Then


            ValidDFDPanels(index) = DataStore
            StateSet = True

        End If
        Return StateSet
    End Function

    ''' <summary>
    ''' Reads a panel's validity flag. Indexes above 100 report False, which GetValidPanelindex
    ''' treats as a free slot when it scans downward from DataStructures.MaxPanels.
    ''' </summary>
    Public Function GetValidDFDPanelsState(ByVal index As Int32) As Boolean
        Dim State As Boolean = False
        If (index <= ValidDFDPanels.GetUpperBound(0)) Then
            State = ValidDFDPanels(index).IsValid
        End If
        Return State
    End Function

    ''' <summary>
    ''' Sets an Alog's flag and labels it "Alog n" or "Empty". Indexes below the upper bound (0 to
    ''' 9999) are accepted, and GetValidDFDindex calls it for each store number in the DFD's Alog
    ''' list.
    ''' </summary>
    Public Function SetValidDFDALogsState(ByVal index As Int32, Optional ByVal State As Boolean = False) As Boolean
        Dim StateSet As Boolean = False

        If (index < ValidDFDALogs.GetUpperBound(0)) Then

            ValidDFDALogs(index).IsValid = State
            If (State = True) Then
                ValidDFDALogs(index).Label = "Alog " & index
            Else
                ValidDFDALogs(index).Label = "Empty"
            End If

            StateSet = True

        End If
        Return StateSet
    End Function

    ''' <summary>
    ''' Replaces the whole Alog record at index. Indexes of 10000 and above are rejected with False.
    ''' </summary>
    Public Function SetValidDFDALogsState(ByVal index As Int32, ByVal AlogInfo As DataStructures.T_StoreInfo) As Boolean
        Dim StateSet As Boolean = False

        If (index < ValidDFDALogs.GetUpperBound(0)) Then

            ValidDFDALogs(index) = AlogInfo
            StateSet = True

        End If
        Return StateSet

    End Function

    ''' <summary>
    ''' Sets a BScan's flag and labels it "BScan n" or "Empty", for indexes 0 to 99. Out-of-range
    ''' indexes return False and change nothing.
    ''' </summary>
    Public Function SetValidDFDBScanState(ByVal index As Int32, Optional ByVal State As Boolean = False) As Boolean
        Dim StateSet As Boolean = False

        If (index < ValidDFDBScans.GetUpperBound(0)) Then

            ValidDFDBScans(index).IsValid = State
            If (State = True) Then
                ValidDFDBScans(index).Label = "BScan " & index
            Else
                ValidDFDBScans(index).Label = "Empty"
            End If

            StateSet = True

        End If
        Return StateSet
    End Function

    ''' <summary>
    ''' Replaces the whole BScan record at index, for indexes 0 to 99.
    ''' </summary>
    Public Function SetValidDFDBScanState(ByVal index As Int32, ByVal BScanStore As DataStructures.T_StoreInfo) As Boolean
        Dim StateSet As Boolean = False

        If (index < ValidDFDBScans.GetUpperBound(0)) Then

            ValidDFDBScans(index) = BScanStore
            StateSet = True

        End If
        Return StateSet
    End Function


    ''' <summary>
    ''' Reads a BScan's flag. Indexes at or above the upper bound report False.
    ''' </summary>
    Public Function GetValidDFDBScanState(ByVal index As Int32) As Boolean
        Dim State As Boolean = False
        If (index < ValidDFDBScans.GetUpperBound(0)) Then
            State = ValidDFDBScans(index).IsValid

        End If
        Return State
    End Function


    ''' <summary>
    ''' Marks a DFD plan slot valid or invalid and sets its display name. Trim with a Char array
    ''' strips Chr(4), Chr(30), Chr(29), CR and LF from both ends of PlanName, because those
    ''' characters can stay attached to the name parsed by Refresh_InpectionPlan_List. An empty name
    ''' becomes "Plan n", so index 3 with no name gives "Plan 3". An invalid slot becomes "Empty n".
    ''' </summary>
    Public Function SetValidDFDInspectPState(ByVal index As Int32, Optional ByVal State As Boolean = False, Optional ByVal PlanName As String = "") As Boolean
        Dim StateSet As Boolean = False

        If (index < ValidDFDInsplan.GetUpperBound(0)) Then

            ValidDFDInsplan(index).IsValid = State
            If (State = True) Then
                If (PlanName.Length > 0) Then
                    'Need to trim off the rubbish characters
                    ValidDFDInsplan(index).PlanName = PlanName.Trim(New Char() {Chr(4), Chr(30), Chr(29), Chr(13), Chr(10)})
                Else
                    ValidDFDInsplan(index).PlanName = "Plan " & index
                End If
            Else
                ' This name is only stored. Populate_DFDInspect shows "Plan n" for any invalid row
                ' and never reads PlanName there.
                ValidDFDInsplan(index).PlanName = "Empty " & index
            End If
            StateSet = True

        End If
        Return StateSet
    End Function

    ''' <summary>
    ''' ReDim without Preserve throws away every entry, so all plans become invalid and PlanName
    ''' becomes Nothing. Populate_DFDInspect reads PlanName only for valid entries, so the Nothing
    ''' names are never trimmed.
    ''' </summary>
    Public Sub Initialise_ValidDFDInspectionPlan()
        ReDim ValidDFDInsplan(0 To 100)

    End Sub

    ''' <summary>
    ''' Reads a DFD plan's flag. Indexes at or above the upper bound report False.
    ''' </summary>
    Public Function GetValidDFDInspectPState(ByVal index As Int32) As Boolean
        Dim State As Boolean = False
        If (index < ValidDFDInsplan.GetUpperBound(0)) Then
            State = ValidDFDInsplan(index).IsValid
        End If
        Return State
    End Function

    ''' <summary>
    ''' Reads an Alog's flag. GetValidDFDindex uses it to find the highest store number that is not
    ''' in use.
    ''' </summary>
    Public Function GetValidDFDALogState(ByVal index As Int32) As Boolean
        Dim State As Boolean = False
        If (index < ValidDFDALogs.GetUpperBound(0)) Then
            State = ValidDFDALogs(index).IsValid

        End If
        Return State
    End Function


    ''' <summary>
    ''' Clears the flag and label of every Alog entry and returns True. Called after the DFD's Alogs
    ''' are erased, so the virtual list then shows "Empty" rows.
    ''' </summary>
    Public Function ReInitialise_ValidDFDALogs() As Boolean
        Dim index As Int32
        For index = 0 To ValidDFDALogs.GetUpperBound(0)
            ValidDFDALogs(index).IsValid = False
            ValidDFDALogs(index).Label = "" ' << Empties the Label but also ensures all flags are set false
        Next
        Return True
    End Function

    ''' <summary>
    ''' Lets other forms find which PCDataFile the PC list is showing.
    ''' </summary>
    Public Function Get_SelectedFileIndex() As Int32
        Return SelectedFileIndex
    End Function

    ''' <summary>
    ''' Clears only the panel flags; labels stay. Populate_DFDPanels ignores labels of invalid
    ''' entries, so those rows still show "Empty".
    ''' </summary>
    Public Function ReInitialise_ValidDFDPanels() As Boolean
        Dim index As Int32
        For index = 0 To ValidDFDPanels.GetUpperBound(0)
            ValidDFDPanels(index).IsValid = False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Clears only the BScan flags. Like the panel version, labels are kept but not shown for
    ''' invalid entries.
    ''' </summary>
    Public Function ReInitialise_ValidBscans() As Boolean
        Dim index As Int32
        For index = 0 To ValidDFDBScans.GetUpperBound(0)
            ValidDFDBScans(index).IsValid = False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Lets other forms find out whether the form is in store mode (1) or plan mode (2).
    ''' </summary>
    Public Function Get_Current_TransferMode() As Int32
        Return TransferMode
    End Function


    ''' <summary>
    ''' Switches the lists between panels (0), Alogs (1) and BScans (other). UploadDetailsArray is
    ''' cleared first so that drops recorded for one store type are not written as another. Only the
    ''' panel and Alog choices relabel the PC list's columns.
    ''' </summary>
    Private Sub cmb_ViewType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_ViewType.SelectedIndexChanged
        Init_UploadDetailArray()

        If cmb_ViewType.SelectedIndex = 0 Then
            Populate_DFDPanels()
            Populate_PCPanels()
            Chk_ShowDFDPreview.Visible = False
            LstView_PCMem.Columns.Item(0).Text = "Panel #"
            LstView_PCMem.Columns.Item(1).Text = "Panel Name"

        ElseIf cmb_ViewType.SelectedIndex = 1 Then
            Populate_DFDAlogs()
            Populate_PCAlogs()
            Chk_ShowDFDPreview.Visible = False
            LstView_PCMem.Columns.Item(0).Text = "Alog #"
            LstView_PCMem.Columns.Item(1).Text = "Alog Name"
        Else
            Populate_PCBScans()
            Populate_DFDBScan()
            Chk_ShowDFDPreview.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on every layout pass and rebuilds the form for the current TransferMode. The DFD and PC
    ''' lists are therefore refreshed whenever the form re-lays out, and the ribbon tab states
    ''' follow the mode.
    ''' </summary>
    Private Sub Frm_TransferView_Layout(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Layout
        ' If it is a download, ensure data from the DFD is available for viewing

        If (TransferMode = 1) Then ' << Panel State
            SelectedViewType = 1
            Populate_DFDPanels()
            Populate_PCPanels()
            Btn_Alogs.Visible = True
            Btn_Panels.Visible = True
            Btn_BScan.Visible = True
            Btn_PC_DFD_Selected.Visible = True
            Btn_PC_DFD_All.Visible = True
            cmb_ViewType.Items.Clear()
            cmb_ViewType.Items.Add("Panels")
            cmb_ViewType.Items.Add("Alogs")
            LstView_PCMem.Columns.Item(0).Text = "Panel #"
            LstView_PCMem.Columns.Item(1).Text = "Panel Name"
            ' The PC list's height is matched to the DFD list so both panes line up.
            LstView_PCMem.Height = LstView_DFDMem.Height
            ' Only model type 5 gets the BScans combo entry. For it the Alog and Panel buttons
            ' move 30 pixels further left (430 and 490 instead of 460 and 520) to make room for
            ' the visible BScan button.
            If (Ref_Info_DFD.Modeltype = 5) Then
                cmb_ViewType.Items.Add("BScans")
                Btn_BScan.Visible = True
                Btn_Alogs.Left = 430
                Btn_Panels.Left = 490
            Else
                Btn_BScan.Visible = False
                Btn_Alogs.Left = 460
                Btn_Panels.Left = 520

            End If
            Btn_Panels.Checked = True
            ' In store mode, quick download and clear memory are enabled and clear plans is
            ' disabled. Plan mode reverses all three.
            Frm_MainContainer.SetTabState(Frm_MainContainer.Rbar_QuickDownload, True, 1)
            Frm_MainContainer.SetTabState(Frm_MainContainer.Rbar_Clear_Plans, False, 1)
            Frm_MainContainer.SetTabState(Frm_MainContainer.RBar_Clear_Memory, True, 1)
        ElseIf (TransferMode = 2) Then
            Btn_PC_DFD_All.Visible = False
            Btn_PC_DFD_Selected.Visible = False
            cmb_ViewType.Visible = False
            Cmb_FileIndex.Visible = False
            Btn_Alogs.Visible = False
            Btn_Panels.Visible = False
            Btn_BScan.Visible = False
            LstView_PCMem.Height = LstView_DFDMem.Height
            Lbl_FileStore.Visible = False
            ' Column headers come from resources in plan mode, while store mode uses fixed English
            ' text.
            LstView_PCMem.Columns.Item(0).Text = My.Resources.RS_Plan & " #"
            LstView_PCMem.Columns.Item(1).Text = My.Resources.RS_Plan_Name
            ' Layout fires repeatedly, so the extra column is added only while the list has fewer
            ' than four columns. Otherwise each pass would add another "Unique ID" column.
            If (LstView_PCMem.Columns.Count < 4) Then
                LstView_PCMem.Columns.Add("Unique ID")
            End If
            If (Ref_Info_DFD.Modeltype < 5) Then
                Btn_PC_DFD_Selected.Visible = False
                Btn_PC_DFD_All.Visible = False
            Else
                Btn_PC_DFD_All.Visible = False
                Btn_PC_DFD_Selected.Visible = False
            End If
            ' The DFD side is drawn from ValidDFDInsplan, so Refresh_InpectionPlan_List has to
            ' have run for it to show current plans.
            Populate_DFDInspect()
            Populate_PCInspect()

            Frm_MainContainer.SetTabState(Frm_MainContainer.Rbar_QuickDownload, False, 1)
            Frm_MainContainer.SetTabState(Frm_MainContainer.Rbar_Clear_Plans, True, 1)
            Frm_MainContainer.SetTabState(Frm_MainContainer.RBar_Clear_Memory, False, 1)

        End If
    End Sub

    ''' <summary>
    ''' Starts in panel view and fills both lists from the current flag arrays and PCDataFile(0).
    ''' </summary>
    Private Sub Frm_TransferView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SelectedViewType = 1
        Populate_DFDPanels()
        Populate_PCPanels()
    End Sub

    ''' <summary>
    ''' Places the context menu at the screen position of the mouse when it opens.
    ''' </summary>
    Private Sub Ctm_ViewStyle_Opened(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ctm_ViewStyle.Opened

        Ctm_ViewStyle.Left = Control.MousePosition.X
        Ctm_ViewStyle.Top = Control.MousePosition.Y

    End Sub
    ''' <summary>
    ''' Records a PC-to-DFD upload when a PC row is dropped on a DFD row. The DFD row under the drop
    ''' point is found, and if the PC store is used the pair is saved in the first free
    ''' UploadDetailsArray slot and the row is relabelled. If the DFD store is already used, the
    ''' user must confirm the overwrite first. Example: PC row index 1 selected and dropped on DFD
    ''' row index 3 gives DFDDestination 4, PCSource 2 and the text "PC - S:2".
    ''' </summary>
    Private Sub LstView_DFDMem_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LstView_DFDMem.DragDrop

        ' Local variables
        ' ListView image Index
        Dim Drop_Index As Int32
        Dim DFDTransferIndex As String = ""
        Dim x_coord, y_coord As Int32
        Dim That_Item As System.Windows.Forms.ListViewItem
        Dim Client_Point As Point
        Dim Prompt_Text As String
        Dim LView_box As Rectangle

        Dim Abs_Top, Abs_Left As Int32
        Dim StoreTypeImageIndex As Int32

        Dim ListIndex As Int32

        ListIndex = 0
        Prompt_Text = ""
        StoreTypeImageIndex = 0
        ' e.X and e.Y are screen coordinates. The list's client point is found by removing the
        ' main container's desktop location and then the summed Left/Top offsets of the list, its
        ' group box and the parent container.
        Abs_Top = LstView_DFDMem.Top + Grp_DFD.Top + Me.Parent.Top
        Abs_Left = LstView_DFDMem.Left + Grp_DFD.Left + Parent.Left
        x_coord = e.X - Frm_MainContainer.DesktopLocation.X
        y_coord = e.Y - Frm_MainContainer.DesktopLocation.Y

        ' The image shown on the target row depends on the store type: 10 for panels and Alogs, 12
        ' for BScans. Any other view type leaves image 0 and an empty prompt.
        If (SelectedViewType = 1) Then
            Prompt_Text = "Overwrite Current Panel"
            StoreTypeImageIndex = 10
        ElseIf (SelectedViewType = 2) Then
            Prompt_Text = "Overwrite Current Alog"
            StoreTypeImageIndex = 10
        ElseIf (SelectedViewType = 3) Then
            Prompt_Text = "Overwrite Current BScan"
            StoreTypeImageIndex = 12
        End If

        Client_Point = New Drawing.Point(x_coord - Abs_Left, y_coord - Abs_Top)
        That_Item = LstView_DFDMem.GetItemAt(Client_Point.X, Client_Point.Y)

        LView_box = LstView_DFDMem.GetItemRect(1)



        ' Only string payloads, as made by LstView_PCMem_MouseDown, are accepted. A drop that
        ' misses every row does nothing.
        If (e.Data.GetDataPresent(GetType(String))) AndAlso That_Item IsNot Nothing Then
            Dim TransferData As System.Windows.Forms.IDataObject = e.Data
            Drop_Index = That_Item.Index + 1
            ' The slot is chosen before the confirmation but only marked valid if the pair is
            ' recorded. A declined overwrite therefore leaves it free for the next drop.
            ListIndex = GetNextUploadArrayIndex()
            ' The source is always file 0 and the first selected PC row. Row index + 1 turns the
            ' zero-based row into the one-based store number that PCIsStoreUsed and the flag
            ' arrays use.
            If (PCIsStoreUsed(LstView_PCMem.SelectedIndices(0) + 1, SelectedViewType, 0)) Then
                If (IsStoreUsed(Drop_Index, SelectedViewType)) Then
                    If (MsgBox(Prompt_Text, MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                        LstView_DFDMem.Items(Drop_Index - 1).ImageIndex = StoreTypeImageIndex
                        LstView_DFDMem.Items(Drop_Index - 1).Text = "PC - S:" & LstView_PCMem.SelectedIndices(0) + 1
                        UploadDetailsArray(ListIndex).DFDDestination = Drop_Index
                        UploadDetailsArray(ListIndex).PCSource = LstView_PCMem.SelectedIndices(0) + 1
                        ' Uploads read from file 0, which matches the PCFileIndex used in the
                        ' validity check above.
                        UploadDetailsArray(ListIndex).PCSourceFileIndex = 0
                        UploadDetailsArray(ListIndex).isValid = True

                    End If
                Else
                    LstView_DFDMem.Items(Drop_Index - 1).ImageIndex = StoreTypeImageIndex
                    LstView_DFDMem.Items(Drop_Index - 1).Text = "PC - S:" & LstView_PCMem.SelectedIndices(0) + 1
                    UploadDetailsArray(ListIndex).DFDDestination = Drop_Index
                    UploadDetailsArray(ListIndex).PCSource = LstView_PCMem.SelectedIndices(0) + 1
                    UploadDetailsArray(ListIndex).PCSourceFileIndex = 0
                    UploadDetailsArray(ListIndex).isValid = True

                End If
                ' Repaints only the target row. In Alog view the list is virtual, so the repaint
                ' goes through RetrieveVirtualItem, which finds this pair through
                ' IsIndexinDestinationList and shows "PC S:n".
                LstView_DFDMem.RedrawItems(Drop_Index - 1, Drop_Index - 1, False)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Takes a zero-based DFD row and returns the PC store number of the first pending pair aimed
    ''' at that row (row + 1), or -1 when none is. For example, row 3 with a pair {PCSource 2,
    ''' DFDDestination 4} returns 2. Free slots hold destination -1, so they never match a row.
    ''' </summary>
    Private Function IsIndexinDestinationList(ByVal Index As Int32) As Int32
        Dim index2 As Int32
        index2 = 0
        Dim PCSourcePanel As Int32 = -1
        For index2 = 0 To UploadDetailsArray.GetUpperBound(0)
            If (UploadDetailsArray(index2).DFDDestination = Index + 1) Then
                PCSourcePanel = UploadDetailsArray(index2).PCSource
                Exit For
            End If
        Next
        Return PCSourcePanel
    End Function


    ''' <summary>
    ''' Returns whether DFD store Index (one-based) of the given type is flagged valid. Types other
    ''' than 1, 2 and 3 report False.
    ''' </summary>
    Private Function IsStoreUsed(ByVal Index As Int32, ByVal StoreType As Int32) As Boolean
        Dim Used As Boolean = False
        If (StoreType = 1) Then
            If (ValidDFDPanels(Index).IsValid) Then
                Used = True
            End If
        ElseIf (StoreType = 2) Then
            If (ValidDFDALogs(Index).IsValid) Then
                Used = True
            End If
        ElseIf (StoreType = 3) Then
            If (ValidDFDBScans(Index).IsValid) Then
                Used = True
            End If
        End If
        Return Used
    End Function


    ''' <summary>
    ''' Returns whether PC store Index of the given type is valid in PCDataFile(PCFileIndex). Types
    ''' other than 1, 2 and 3 report False.
    ''' </summary>
    Private Function PCIsStoreUsed(ByVal Index As Int32, ByVal StoreType As Int32, ByVal PCFileIndex As Int32) As Boolean
        Dim Used As Boolean = False
        If (StoreType = 1) Then ' << Panels 
            If (PCDataFile(PCFileIndex).Panels(Index).IsValid = True) Then
                Used = True
            End If
        ElseIf (StoreType = 2) Then ' << Alogs
            If (PCDataFile(PCFileIndex).Alogs(Index).IsValid = True) Then
                Used = True
            End If
        ElseIf (StoreType = 3) Then ' << BScan
            If (PCDataFile(PCFileIndex).DFDBScan(Index).IsValid = True) Then
                Used = True
            End If
        End If
        Return Used
    End Function


    ''' <summary>
    ''' Linear scan for the first slot with isValid False, so filled slots are packed from the start
    ''' in drop order.
    ''' </summary>
    Private Function GetNextUploadArrayIndex() As Int32
        ' Search the uploaded arry for an index not flagged as valid (false)
        Dim index As Int32
        For index = 0 To UploadDetailsArray.GetUpperBound(0)
            If (UploadDetailsArray(index).isValid = False) Then
                Return index
            End If
        Next
    End Function

    ''' <summary>
    ''' Decides the drag cursor over the DFD list. With no PC selection the drop is refused.
    ''' Otherwise copy is allowed only when the first selected PC store is valid in file 0 and its
    ''' Serial contains Ref_Info_DFD.model. Any other view type leaves the effect unchanged.
    ''' </summary>
    Private Sub LstView_DFDMem_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LstView_DFDMem.DragOver
        ' Lets pending messages run while the drag is in progress.
        Application.DoEvents()
        If (LstView_PCMem.SelectedIndices.Count = 0) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        ' << Allow copy if transfer type is Alog, PC is % 
        ' and Alog in DFD is the same model type as the selected source) >>
        If (SelectedViewType = 2) Then ' << Alogs
            If (PCIsStoreUsed(LstView_PCMem.SelectedIndices(0) + 1, SelectedViewType, 0) = True) And InStr(PCDataFile(0).Alogs(LstView_PCMem.SelectedIndices(0) + 1).Serial.Value, Ref_Info_DFD.model) > 0 Then

                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
        ' The panel check mirrors the Alog one, so panels saved from a different model are refused
        ' here. They are also shown with the invalid icon in Populate_PCPanels.
        If (SelectedViewType = 1) Then ' << Panel
            If (PCIsStoreUsed(LstView_PCMem.SelectedIndices(0) + 1, SelectedViewType, 0) = True) And InStr(PCDataFile(0).Panels(LstView_PCMem.SelectedIndices(0) + 1).Serial.Value, Ref_Info_DFD.model) > 0 Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If

        End If
        If (SelectedViewType = 3) Then ' << BScan
            If (PCIsStoreUsed(LstView_PCMem.SelectedIndices(0) + 1, SelectedViewType, 0)) And InStr(PCDataFile(0).DFDBScan(LstView_PCMem.SelectedIndices(0) + 1).Serial.Value, Ref_Info_DFD.model) > 0 Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If

        End If
    End Sub

    ''' <summary>
    ''' Right-click on the DFD list opens the view-style menu with the Details choice hidden and
    ''' makes this list the menu's target.
    ''' </summary>
    Private Sub LstView_DFDMem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LstView_DFDMem.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            Ctn_Details.Visible = False
            Ctm_ViewStyle.Refresh()
            Ctm_ViewStyle.Show()
            CurrentListFocus = LstView_DFDMem
        End If
    End Sub

    ''' <summary>
    ''' The view-style menu items below each set the View of whichever list was last right-clicked.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ctn_Titles.Click
        CurrentListFocus.View = View.Tile

    End Sub

    Private Sub Ctm_LargeIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ctm_LargeIcons.Click
        CurrentListFocus.View = View.LargeIcon
    End Sub

    Private Sub Ctn_Details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ctn_Details.Click
        CurrentListFocus.View = View.Details
    End Sub

    Private Sub Ctn_Lists_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ctn_Lists.Click
        CurrentListFocus.View = View.List
    End Sub

    Private Sub Ctm_SmallIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ctm_SmallIcons.Click
        CurrentListFocus.View = View.SmallIcon
    End Sub

    Private Sub LstView_PCMem_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LstView_PCMem.MouseClick
        Dim X_Coord As Int32
        Dim Y_Coord As Int32
        Dim Screen_pos As Point
        X_Coord = e.X
        Y_Coord = e.Y

        Screen_pos.X = X_Coord + 546
        Screen_pos.Y = Y_Coord + 190


    End Sub

    ''' <summary>
    ''' Captures the current file index and PC selection. Right-click opens the view-style menu
    ''' (Details allowed) for this list, and left-click starts a copy drag. The drag payload is a
    ''' String, which is the type the drop handler checks with GetDataPresent. The drop handler
    ''' itself reads the selection from LstView_PCMem rather than from the payload.
    ''' </summary>
    Private Sub LstView_PCMem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LstView_PCMem.MouseDown

        StoreData.FileIndex = Cmb_FileIndex.SelectedIndex
        StoreData.StoreIndex = LstView_PCMem.SelectedIndices
        Dim Data As String
        Data = StoreData.FileIndex.ToString + "," + StoreData.StoreIndex.ToString
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            Ctn_Details.Visible = True
            Ctm_ViewStyle.Refresh()
            Ctm_ViewStyle.Show()
            CurrentListFocus = LstView_PCMem
        End If
        If (e.Button = Windows.Forms.MouseButtons.Left) Then ' << The Left mouse button was pressed
            ' DoDragDrop does not return until the drag ends, so the drop handler runs before this
            ' call returns.
            Me.DoDragDrop(Data, DragDropEffects.Copy)
        End If
    End Sub


    ''' <summary>
    ''' Redraws the DFD list for the current view type from the flag arrays without asking the DFD
    ''' again.
    ''' </summary>
    Public Sub Refresh_DFDList()
        If (SelectedViewType = 1) Then
            Populate_DFDPanels()
        ElseIf (SelectedViewType = 2) Then
            Populate_DFDAlogs()
        ElseIf (SelectedViewType = 3) Then
            Populate_DFDBScan()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the DFD BScan list as ordinary items, one per store from 1 to Models.GetMaxBScans.
    ''' Virtual mode is switched off first because Items.Clear and Items.Add throw while a ListView
    ''' is in virtual mode. VirtualListSize is zeroed before leaving it. Used stores get image 5 and
    ''' empty stores image 4.
    ''' </summary>
    Private Sub Populate_DFDBScan()
        Dim index As Int32
        Dim Max_BScans As Int32
        Dim DisplayText As String
        Max_BScans = 100
        LstView_DFDMem.VirtualListSize = 0
        LstView_DFDMem.VirtualMode = False
        LstView_DFDMem.Items.Clear()
        For index = 1 To Models.GetMaxBScans
            DisplayText = "Empty"
            If (ValidDFDBScans(index).IsValid = True) Then
                ' A label of spaces only counts as blank. For example, "   " trims to "" and the
                ' row shows "Plan n".
                If ValidDFDBScans(index).Label.TrimStart(" ") = "" Then
                    DisplayText = "Plan " & index
                Else
                    DisplayText = ValidDFDBScans(index).Label
                End If
                LstView_DFDMem.Items.Add(DisplayText, 5)
            Else
                LstView_DFDMem.Items.Add(DisplayText, 4)
            End If
        Next


    End Sub
    ''' <summary>
    ''' Rebuilds the DFD panel list as 100 ordinary rows. Virtual mode, left from the Alog view, is
    ''' switched off before Items.Clear. Used panels get image 1 and their label, or "Plan n" if the
    ''' label is blank. Empty panels get image 0 and "Empty".
    ''' </summary>
    Private Sub Populate_DFDPanels()
        ' First update the arry with the contents of the DFD
        Dim Max_Panels As Int32
        Dim DisplayText As String
        Dim index As Int32
        Max_Panels = 100
        If LstView_DFDMem.VirtualMode = True Then
            LstView_DFDMem.VirtualListSize = 0
            LstView_DFDMem.VirtualMode = False
        End If
        LstView_DFDMem.Items.Clear()
        For index = 1 To Max_Panels
            DisplayText = "Empty"
            If ValidDFDPanels(index).IsValid Then
                'Yes so lets see if it is empty
                ' We found one with some data so lets add it to the list

                If ValidDFDPanels(index).Label.TrimStart(" ") = "" Then
                    DisplayText = "Plan " & index
                Else
                    DisplayText = ValidDFDPanels(index).Label
                End If

                LstView_DFDMem.Items.Add(DisplayText, 1)

            Else

                LstView_DFDMem.Items.Add(DisplayText, 0)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Rebuilds the DFD plan list as 100 rows from ValidDFDInsplan. Valid plans get image 7 and
    ''' their name, and invalid ones get image 6 and "Plan n". The final DoEvents lets the list
    ''' paint before the caller goes on.
    ''' </summary>
    Private Sub Populate_DFDInspect()

        ' First update the arry with the contents of the DFD
        Dim Max_Plans As Int32
        Dim DisplayText As String
        Dim index As Int32
        Max_Plans = 100
        LstView_DFDMem.VirtualListSize = 0
        LstView_DFDMem.VirtualMode = False
        LstView_DFDMem.Items.Clear()
        For index = 1 To Max_Plans
            If ValidDFDInsplan(index).IsValid Then
                'Yes so lets see if it is empty
                ' We found one with some data so lets add it to the list
                If ValidDFDInsplan(index).PlanName.TrimStart(" ") = "" Then
                    DisplayText = "Plan " & index
                Else
                    DisplayText = ValidDFDInsplan(index).PlanName
                End If

                LstView_DFDMem.Items.Add(DisplayText, 7)

            Else
                DisplayText = "Plan " & index
                LstView_DFDMem.Items.Add(DisplayText, 6)
            End If
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Rebuilds the PC plan list from InspectionPlans for slots 1 to GetMaxInspectionPlans. A valid
    ''' row has columns number, Location_ID (or "Plan n" when blank), save date and GroupID, with
    ''' PlanSource 1 choosing a different icon. Empty rows carry only the "Empty" and blank date
    ''' columns.
    ''' </summary>
    Private Sub Populate_PCInspect()
        Dim Max_Plans As Int32
        Dim strIndex As String
        Dim index As Int32
        Dim PanelItem As ListViewItem
        Dim IDItem As ListViewItem.ListViewSubItem
        Dim AlogDateItem As ListViewItem.ListViewSubItem
        Dim GroupIDItem As ListViewItem.ListViewSubItem

        LstView_PCMem.Items.Clear()

        Max_Plans = GetMaxInspectionPlans()
        For index = 1 To Max_Plans
            strIndex = index
            PanelItem = New ListViewItem
            IDItem = New ListViewItem.ListViewSubItem
            AlogDateItem = New ListViewItem.ListViewSubItem
            GroupIDItem = New ListViewItem.ListViewSubItem

            If InspectionPlans(index).IsValid Then
                PanelItem.Name = "Plan " & index
                PanelItem.Text = strIndex
                If (InspectionPlans(index).PlanSource = 1) Then
                    PanelItem.ImageKey = "Lansara Excel.ico"
                Else
                    PanelItem.ImageKey = "Lansara PC Plan.ico"
                End If

                If InspectionPlans(index).ISP_Settings.Location_ID.TrimStart(" ") = "" Then
                    IDItem.Text = "Plan " & index
                Else
                    IDItem.Text = InspectionPlans(index).ISP_Settings.Location_ID
                End If
                PanelItem.SubItems.Add(IDItem)
                ' The date is built as day/month/year with no zero padding, so 5 March shows as
                ' "5/3/" followed by the year after it passes through StringOutNumbers.
                AlogDateItem.Text = InspectionPlans(index).ISP_Settings.DateSaved.Day & "/" & InspectionPlans(index).ISP_Settings.DateSaved.Month & "/" & StringOutNumbers(InspectionPlans(index).ISP_Settings.DateSaved.Year)
                PanelItem.SubItems.Add(AlogDateItem)
                GroupIDItem.Text = InspectionPlans(index).ISP_Settings.GroupID
                PanelItem.SubItems.Add(GroupIDItem)
                LstView_PCMem.Items.Add(PanelItem)
            Else
                PanelItem.Name = "Plan " & index
                PanelItem.Text = strIndex
                PanelItem.ImageKey = "Lansara Excel Empty.ico"
                IDItem.Text = "Empty"
                PanelItem.SubItems.Add(IDItem)
                AlogDateItem.Text = ""
                PanelItem.SubItems.Add(AlogDateItem)
                LstView_PCMem.Items.Add(PanelItem)
            End If
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Replaces the whole PC list with a single row for plan PlanCount, laid out like
    ''' Populate_PCInspect but without a GroupID column. The year here is not passed through
    ''' StringOutNumbers.
    ''' </summary>
    Private Sub Populate_PCInspect_Item(ByVal PlanCount As Int32)
        Dim strIndex As String
        Dim PanelItem As ListViewItem
        Dim IDItem As ListViewItem.ListViewSubItem
        Dim AlogDateItem As ListViewItem.ListViewSubItem

        LstView_PCMem.Items.Clear()
        strIndex = PlanCount
        PanelItem = New ListViewItem
        IDItem = New ListViewItem.ListViewSubItem
        AlogDateItem = New ListViewItem.ListViewSubItem
        If InspectionPlans(PlanCount).IsValid Then
            PanelItem.Name = "Plan " & PlanCount
            PanelItem.Text = strIndex
            If (InspectionPlans(PlanCount).PlanSource = 1) Then
                PanelItem.ImageKey = "Lansara Excel.ico"
            Else
                PanelItem.ImageKey = "Lansara PC Plan.ico"
            End If

            ' Location_ID is compared with one fixed run of spaces rather than trimmed, so a blank
            ' ID of any other length is shown as it is.
            If (InspectionPlans(PlanCount).ISP_Settings.Location_ID = "                         ") Then
                IDItem.Text = "Plan " & PlanCount
            Else
                IDItem.Text = InspectionPlans(PlanCount).ISP_Settings.Location_ID
            End If
            PanelItem.SubItems.Add(IDItem)
            AlogDateItem.Text = InspectionPlans(PlanCount).ISP_Settings.DateSaved.Day & "/" & InspectionPlans(PlanCount).ISP_Settings.DateSaved.Month & "/" & InspectionPlans(PlanCount).ISP_Settings.DateSaved.Year
            PanelItem.SubItems.Add(AlogDateItem)
            LstView_PCMem.Items.Add(PanelItem)

        Else
            PanelItem.Name = "Plan " & PlanCount
            PanelItem.Text = strIndex
            PanelItem.ImageKey = "Lansara Excel Empty.ico"
            IDItem.Text = "Empty"
            PanelItem.SubItems.Add(IDItem)
            AlogDateItem.Text = ""
            PanelItem.SubItems.Add(AlogDateItem)
            LstView_PCMem.Items.Add(PanelItem)
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Rebuilds the PC panel list, one row per store from 1 to Models.GetMaxPanels.
    ''' SelectedFileIndex is reset to 0 first, so the rows come from PCDataFile(0). Valid rows show
    ''' number, label (or "Panel n") and AlogDate. Empty rows show "Empty".
    ''' </summary>
    Private Sub Populate_PCPanels()
        Dim Max_Panels As Int32
        Dim strIndex As String
        Dim index As Int32
        Dim PanelItem As ListViewItem
        Dim IDItem As ListViewItem.ListViewSubItem
        Dim AlogDateItem As ListViewItem.ListViewSubItem

        Max_Panels = Models.GetMaxPanels

        LstView_PCMem.Items.Clear()
        SelectedFileIndex = 0

        For index = 1 To Max_Panels
            strIndex = index
            PanelItem = New ListViewItem
            IDItem = New ListViewItem.ListViewSubItem
            AlogDateItem = New ListViewItem.ListViewSubItem

            If PCDataFile(SelectedFileIndex).Panels(index).IsValid Then
                PanelItem.Name = "Panel " & index
                PanelItem.Text = strIndex
                ' Set the image based on the model type
                If InStr(PCDataFile(SelectedFileIndex).Panels(index).Serial.Value, Ref_Info_DFD.model) > 0 Then

                    ' The compatible icon is used when the panel's Serial contains the connected
                    ' DFD's model string. This is the same test DragOver uses, so only panels with
                    ' this icon can be dragged onto the DFD.
                    PanelItem.ImageKey = "column_preferences.ico"
                Else
                    PanelItem.ImageKey = "Panel_Invalid.ico"
                End If

                If PCDataFile(SelectedFileIndex).Panels(index).Notes.Label.Value.TrimStart(" ") = "" Then
                    IDItem.Text = "Panel " & index
                Else
                    IDItem.Text = PCDataFile(SelectedFileIndex).Panels(index).Notes.Label.Value
                End If
                PanelItem.SubItems.Add(IDItem)
                AlogDateItem.Text = PCDataFile(SelectedFileIndex).Panels(index).AlogDate.Value
                PanelItem.SubItems.Add(AlogDateItem)
                LstView_PCMem.Items.Add(PanelItem)

            Else
                PanelItem.Name = "Panel " & index
                PanelItem.Text = strIndex
                PanelItem.ImageKey = "EmptyPanel.ico"
                IDItem.Text = "Empty"
                PanelItem.SubItems.Add(IDItem)
                AlogDateItem.Text = ""
                PanelItem.SubItems.Add(AlogDateItem)
                LstView_PCMem.Items.Add(PanelItem)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Puts the DFD list into virtual mode with one row per Alog store (Models.GetMaxAlogs). Rows
    ''' are then supplied on demand by LstView_DFDMem_RetrieveVirtualItem. Items are cleared only
    ''' when the list is not yet virtual, because Items.Clear throws in virtual mode. Nothing
    ''' happens unless SelectedViewType is already 2. Any exception is shown as error code 1018.
    ''' </summary>
    Private Sub Populate_DFDAlogs()
        Dim Max_Alogs As Int32

        ' First update the arry with the contents of the DFD
        ' Get the maximum number of storage locations for this model
        Max_Alogs = Models.GetMaxAlogs

        Try

            If SelectedViewType = 2 Then
                If Not LstView_DFDMem.VirtualMode Then LstView_DFDMem.Items.Clear()
                LstView_DFDMem.VirtualMode = True

                LstView_DFDMem.VirtualListSize = Max_Alogs
            End If
        Catch

            MsgBox(My.Resources.RS_ErrorCode & "1018")
        End Try

    End Sub


    ''' <summary>
    ''' Supplies DFD Alog row e.ItemIndex, which is store e.ItemIndex + 1. A pending upload pair for
    ''' the row wins and shows "PC S:n" with image 11. Otherwise a valid store shows its label (or
    ''' "Alog n") with image 3, and an empty one shows "Empty" with image 2. Every branch sets
    ''' e.Item, as virtual mode needs. For example, row 0 valid with a blank label shows "Alog 1".
    ''' </summary>
    Private Sub LstView_DFDMem_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles LstView_DFDMem.RetrieveVirtualItem
        Dim Max_Alogs As Int32
        Dim PCSourcePanel As Int32
        Dim DisplayText As String
        Max_Alogs = Models.GetMaxAlogs
        PCSourcePanel = IsIndexinDestinationList(e.ItemIndex)
        DisplayText = "Empty"
        If (PCSourcePanel <> -1) Then
            DisplayText = "PC S:" & PCSourcePanel
            e.Item = New ListViewItem(DisplayText, 11)
        Else

            If (ValidDFDALogs(e.ItemIndex + 1).IsValid = True) Then

                If ValidDFDALogs(e.ItemIndex + 1).Label.TrimStart(" ") = "" Then
                    e.Item = (New ListViewItem("Alog " & e.ItemIndex + 1, 3))
                Else
                    e.Item = (New ListViewItem(ValidDFDALogs(e.ItemIndex + 1).Label, 3))
                End If

            Else

                e.Item = (New ListViewItem(DisplayText, 2))

            End If
        End If
    End Sub
    ''' <summary>
    ''' Forces the virtual Alog list to repaint at once, so RetrieveVirtualItem is asked again for
    ''' visible rows and shows the current flags. Only acts in Alog view, and errors are shown as
    ''' code 1017.
    ''' </summary>
    Private Sub Update_DFDAlogs()
        Dim Max_Alogs As Int32
        ' All this will do is redraw the existing Alan view items
        Max_Alogs = Models.GetMaxAlogs
        Try
            If SelectedViewType = 2 Then
                LstView_DFDMem.Invalidate()
                LstView_DFDMem.Update()
            End If
        Catch
            MsgBox(My.Resources.RS_ErrorCode & "1017")
        End Try
    End Sub

    Private Sub Populate_PCBScans()
        Dim Max_Bscans As Int32
        Dim strIndex As String
        Dim index As Int32
        Dim PanelItem As ListViewItem
        Dim IDItem As ListViewItem.ListViewSubItem
        Dim AlogDateItem As ListViewItem.ListViewSubItem

        ' The PC B-scan array was sized at start, before the model was known.
        Max_Bscans = PCDataFile(0).DFDBScan.GetUpperBound(0)
        ' Rows come from PCDataFile(0) because SelectedFileIndex is reset just before the loop.
        ' Used BScans show label (or "BScan n") and AlogDate, and empty ones show "Empty".
        LstView_PCMem.Items.Clear()
        SelectedFileIndex = 0
        ' << Only file 0 will be searched
        For index = 1 To Max_Bscans
            strIndex = index
            PanelItem = New ListViewItem
            IDItem = New ListViewItem.ListViewSubItem
            AlogDateItem = New ListViewItem.ListViewSubItem

            If PCDataFile(SelectedFileIndex).DFDBScan(index).IsValid Then
                PanelItem.Name = "BScan " & index
                PanelItem.Text = index
                PanelItem.ImageKey = "BScan_Loaded.ico"
                If PCDataFile(SelectedFileIndex).DFDBScan(index).Notes.Label.Value.TrimStart(" ") = "" Then
                    IDItem.Text = "BScan " & index
                Else
                    IDItem.Text = PCDataFile(SelectedFileIndex).DFDBScan(index).Notes.Label.Value
                End If
                PanelItem.SubItems.Add(IDItem)
                AlogDateItem.Text = PCDataFile(SelectedFileIndex).DFDBScan(index).AlogDate.Value
                PanelItem.SubItems.Add(AlogDateItem)
                LstView_PCMem.Items.Add(PanelItem)

            Else
                PanelItem.Name = "BScan " & index
                PanelItem.Text = index
                PanelItem.ImageKey = "BScan_Empty.ico"
                IDItem.Text = "Empty"
                PanelItem.SubItems.Add(IDItem)
                AlogDateItem.Text = ""
                PanelItem.SubItems.Add(AlogDateItem)
                LstView_PCMem.Items.Add(PanelItem)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the PC Alog list from PCDataFile(0) for stores 1 to AppGlobals.MaxAlogsInFile. The
    ''' compatible icon is chosen by the same Serial-contains-model test as panels. Refresh after
    ''' each row repaints the list while it is being built.
    ''' </summary>
    Private Sub Populate_PCAlogs()
        Dim Max_Alogs As Int32
        Dim strIndex As String
        Dim index As Int32
        Dim PanelItem As ListViewItem
        Dim IDItem As ListViewItem.ListViewSubItem
        Dim AlogDateItem As ListViewItem.ListViewSubItem

        Max_Alogs = CInt(AppGlobals.MaxAlogsInFile)
        SelectedFileIndex = 0
        LstView_PCMem.Items.Clear()
        For index = 1 To Max_Alogs
            strIndex = index
            PanelItem = New ListViewItem
            IDItem = New ListViewItem.ListViewSubItem
            AlogDateItem = New ListViewItem.ListViewSubItem

            If PCDataFile(SelectedFileIndex).Alogs(index).IsValid Then
                PanelItem.Name = "ALog " & index
                PanelItem.Text = index
                If InStr(PCDataFile(SelectedFileIndex).Alogs(index).Serial.Value, Ref_Info_DFD.model) > 0 Then

                    PanelItem.ImageKey = "alog_loaded.ico"
                Else
                    PanelItem.ImageKey = "Invalid_Alog.ico"
                End If
                If PCDataFile(SelectedFileIndex).Alogs(index).Notes.Label.Value.TrimStart(" ") = "" Then
                    IDItem.Text = "ALog " & index
                Else
                    IDItem.Text = PCDataFile(SelectedFileIndex).Alogs(index).Notes.Label.Value
                End If

                PanelItem.SubItems.Add(IDItem)
                AlogDateItem.Text = PCDataFile(SelectedFileIndex).Alogs(index).AlogDate.Value
                PanelItem.SubItems.Add(AlogDateItem)
                LstView_PCMem.Items.Add(PanelItem)
                LstView_PCMem.Refresh()

            Else
                PanelItem.Name = "ALog " & index
                PanelItem.Text = index
                PanelItem.ImageKey = "Alog_Empty.ico"
                IDItem.Text = "Empty"
                PanelItem.SubItems.Add(IDItem)
                AlogDateItem.Text = ""
                PanelItem.SubItems.Add(AlogDateItem)
                LstView_PCMem.Items.Add(PanelItem)
                LstView_PCMem.Refresh()
            End If

        Next

    End Sub


    ''' <summary>
    ''' Same rows as Populate_PCAlogs, but it keeps the current SelectedFileIndex and does not
    ''' repaint after each row.
    ''' </summary>
    Private Sub Update_PCAlogs()
        Dim Max_Alogs As Int32
        Dim strIndex As String
        Dim index As Int32
        Dim PanelItem As ListViewItem
        Dim IDItem As ListViewItem.ListViewSubItem
        Dim AlogDateItem As ListViewItem.ListViewSubItem

        Max_Alogs = CInt(AppGlobals.MaxAlogsInFile)

        LstView_PCMem.Items.Clear()
        For index = 1 To Max_Alogs
            strIndex = index
            PanelItem = New ListViewItem
            IDItem = New ListViewItem.ListViewSubItem
            AlogDateItem = New ListViewItem.ListViewSubItem

            If PCDataFile(SelectedFileIndex).Alogs(index).IsValid Then
                PanelItem.Name = "ALog " & index
                PanelItem.Text = index
                If InStr(PCDataFile(SelectedFileIndex).Alogs(index).Serial.Value, Ref_Info_DFD.model) > 0 Then

                    PanelItem.ImageKey = "alog_loaded.ico"
                Else
                    PanelItem.ImageKey = "Invalid_Alog.ico"
                End If
                If PCDataFile(SelectedFileIndex).Alogs(index).Notes.Label.Value.TrimStart(" ") = "" Then
                    IDItem.Text = "ALog " & index
                Else
                    IDItem.Text = PCDataFile(SelectedFileIndex).Alogs(index).Notes.Label.Value
                End If

                PanelItem.SubItems.Add(IDItem)
                AlogDateItem.Text = PCDataFile(SelectedFileIndex).Alogs(index).AlogDate.Value
                PanelItem.SubItems.Add(AlogDateItem)
                LstView_PCMem.Items.Add(PanelItem)

            Else
                PanelItem.Name = "ALog " & index
                PanelItem.Text = index
                PanelItem.ImageKey = "Alog_Empty.ico"
                IDItem.Text = "Empty"
                PanelItem.SubItems.Add(IDItem)
                AlogDateItem.Text = ""
                PanelItem.SubItems.Add(AlogDateItem)
                LstView_PCMem.Items.Add(PanelItem)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Downloads every valid DFD store of the current type, or every valid DFD plan in plan mode,
    ''' to the PC. Nothing happens unless the DFD is connected. Panel and Alog downloads are wrapped
    ''' by Store_Current_Waveform and Restore_Current_Configuration, and the PC list is rebuilt
    ''' afterwards.
    ''' </summary>
    Private Sub Btn_DFD_PC_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DFD_PC_All.Click
        Dim DFDTransferIndex As Int32
        Dim Status As String
        Dim PlanUploadCount As Int32
        Status = ""
        PlanUploadCount = 0
        DFDTransferIndex = 0
        ' Hands this form's progress bar to the shared transfer code so the Get_* routines can
        ' advance it.
        AppGlobals.Download_ProgressBar = Pbar_Download
        Dim index As Int32
        If Frm_MainContainer.Get_DFDConnected_State = True Then
            Pnl_Progress.Visible = True
            If (TransferMode = 1) Then ' << Panel State
                ' Do first panels
                If (SelectedViewType = 1) Then
                    DFDTransferIndex = Store_Current_Waveform()
                    For index = 0 To ValidDFDPanels.GetUpperBound(0)
                        If (ValidDFDPanels(index).IsValid = True) Then
                            Lbl_ProgressMessage.Text = "Downloading PANEL : " + index.ToString
                            Application.DoEvents()
                            ' Per panel: select the store with WPS, send WSM 1 and ADP with 35 as
                            ' the fifth argument, then Get_Panel reads the store into PC file 0.
                            ' Reply strings are not checked in this loop.
                            Status = write_com("WPS", index, False, False, 0, False, vbCr)
                            Status = write_com("WSM", 1, False, False, 0, False, vbCr)
                            Status = write_com("ADP", "", False, False, 35, False, vbCr)
                            Get_Panel(0, index, True)
                        End If
                    Next
                    Populate_PCPanels()
                    Restore_Current_Configuration(DFDTransferIndex)
                ElseIf (SelectedViewType = 2) Then

                    DFDTransferIndex = Store_Current_Waveform()
                    For index = 0 To ValidDFDALogs.GetUpperBound(0)
                        If (ValidDFDALogs(index).IsValid = True) Then
                            Lbl_ProgressMessage.Text = "Downloading ALOG : " + index.ToString
                            Application.DoEvents()
                            Status = write_com("WAS", index, False, False, 0, False, vbCr)
                            Status = write_com("WAM", 1, False, False, 0, False, vbCr)
                            Status = write_com("ADA", "", False, False, 35, False, vbCr)
                            Get_Alog(0, index, True)
                        End If
                    Next
                    Populate_PCAlogs()
                    Restore_Current_Configuration(DFDTransferIndex)
                Else
                    ' BScans are fetched directly with Get_BScan, with no command sequence and no
                    ' store/restore around them.
                    For index = 0 To ValidDFDBScans.GetUpperBound(0)
                        If (ValidDFDBScans(index).IsValid = True) Then
                            Lbl_ProgressMessage.Text = "Downloading BScan : " + index.ToString
                            Get_BScan(0, index)
                        End If
                    Next
                    Populate_PCBScans()
                    ' NO current configuration is stored in the DFD for BScans
                End If

            ElseIf (TransferMode = 2) Then
                For index = 0 To ValidDFDInsplan.GetUpperBound(0)
                    If (ValidDFDInsplan(index).IsValid = True) Then
                        Lbl_ProgressMessage.Text = "Downloading Plan : " + ValidDFDInsplan(index).PlanName
                        ' GetNextFreeIPSlot is asked again for each plan, so each download goes
                        ' into whatever PC slot is free at that point.
                        PlanUploadCount = GetNextFreeIPSlot()
                        Get_Inspection_Plan(PlanUploadCount, index)
                    End If
                Next
                Populate_PCInspect()
            End If
            Pnl_Progress.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Downloads every used panel, then every used Alog, then every used BScan (only when Modeltype
    ''' &gt; 1) into PCDataFile(SelectedFileIndex). An empty DFD gives a message and nothing is
    ''' read. Each loop checks Download_Stop_Flag before each store, so cancel stops the current
    ''' phase. Later phases still run, and each checks the flag again at once.
    ''' </summary>
    Public Sub QuickDownload()
        Dim DFDTransferIndex As Int32
        Dim Status As String
        Dim iFirstFreeIPSlot As Int32
        iFirstFreeIPSlot = 0
        Status = ""
        DFDTransferIndex = 0
        Download_Stop_Flag = False
        Btn_DownloadCancel.Visible = True
        Dim index As Int32
        If Frm_MainContainer.Get_DFDConnected_State = True Then
            Pnl_Progress.Visible = True

            If (TransferMode = 1) Then ' << Panel State
                'TEST THE DFD FOR EMPTY STORE
                If (IsDFDEmpty()) Then
                    MsgBox(My.Resources.RS_DFDEmpty)
                Else
                    ' Do first panels
                    DFDTransferIndex = Store_Current_Waveform()
                    For index = 0 To ValidDFDPanels.GetUpperBound(0)
                        If (Download_Stop_Flag = True) Then
                            Exit For
                        End If
                        ' The progress label changes for every index here, empty stores included.
                        ' The Alog loop below changes it only for used stores.
                        Lbl_ProgressMessage.Text = "Downloading PANEL : " + index.ToString
                        If (ValidDFDPanels(index).IsValid = True) Then
                            Application.DoEvents()
                            Status = write_com("WPS", index, False, False, 0, False, vbCr)
                            Status = write_com("WSM", 1, False, False, 0, False, vbCr)
                            Status = write_com("ADP", "", False, False, 35, False, vbCr)
                            Get_Panel(SelectedFileIndex, index, True)
                        End If
                    Next
                    ' The configuration is restored after the panel phase and saved again before
                    ' the Alog phase. Each phase therefore starts and ends with the waveform state
                    ' Store_Current_Waveform set up.
                    Populate_PCPanels()
                    Restore_Current_Configuration(DFDTransferIndex)
                    DFDTransferIndex = Store_Current_Waveform()
                    For index = 0 To ValidDFDALogs.GetUpperBound(0)
                        If (Download_Stop_Flag = True) Then
                            Exit For
                        End If
                        If (ValidDFDALogs(index).IsValid = True) Then
                            Lbl_ProgressMessage.Text = "Downloading ALOG : " + index.ToString
                            Application.DoEvents()
                            Status = write_com("WAS", index, False, False, 0, False, vbCr)
                            Status = write_com("WAM", 1, False, False, 0, False, vbCr)
                            Status = write_com("ADA", "", False, False, 35, False, vbCr)
                            Get_Alog(SelectedFileIndex, index, True)

                        End If
                    Next
                    Populate_PCAlogs()

                    Restore_Current_Configuration(DFDTransferIndex)
                    ' BScans are read only for model types above 1. The PC BScan list is refreshed
                    ' only in that case.
                    If (Ref_Info_DFD.Modeltype > 1) Then
                        For index = 0 To ValidDFDBScans.GetUpperBound(0)
                            If (Download_Stop_Flag = True) Then
                                Exit For
                            End If
                            If (ValidDFDBScans(index).IsValid = True) Then
                                Lbl_ProgressMessage.Text = "Downloading BScan : " + index.ToString
                                Get_BScan(SelectedFileIndex, index)
                            End If
                        Next
                        Populate_PCBScans()
                        ' NO current configuration is stored in the DFD for BScans
                    End If
                End If

            End If

        End If
        SetPanelDisplay() ' << REvert to Panels so that we dont mistakely download code any others
        Pnl_Progress.Visible = False
        Btn_DownloadCancel.Visible = False
    End Sub

    ''' <summary>
    ''' Returns True only when no panel, Alog or BScan flag is set, stopping at the first used store
    ''' it finds. The answer depends on the flag arrays having been filled from the DFD beforehand.
    ''' </summary>
    Public Function IsDFDEmpty() As Boolean
        ' Checks if any stores are occupied
        Dim TestEmpty As Boolean
        TestEmpty = True
        Dim index As Int32
        If (TestEmpty = True) Then
            For index = 0 To ValidDFDPanels.GetUpperBound(0)
                If (ValidDFDPanels(index).IsValid = True) Then
                    TestEmpty = False
                    Exit For
                End If
            Next
        End If

        If (TestEmpty = True) Then
            For index = 0 To ValidDFDALogs.GetUpperBound(0)
                If (ValidDFDALogs(index).IsValid = True) Then
                    TestEmpty = False
                    Exit For
                End If
            Next
        End If
        If (TestEmpty = True) Then
            For index = 0 To ValidDFDBScans.GetUpperBound(0)
                If (ValidDFDBScans(index).IsValid = True) Then
                    TestEmpty = False
                    Exit For
                End If
            Next

        End If
        Return TestEmpty
    End Function

    ''' <summary>
    ''' Puts the form back into panel view, clears pending upload pairs and relabels the PC columns.
    ''' QuickDownload ends with this.
    ''' </summary>
    Private Sub SetPanelDisplay()
        SelectedViewType = 1
        Btn_Alogs.Checked = False
        Btn_BScan.Checked = False
        Populate_DFDPanels()
        Populate_PCPanels()
        Chk_ShowDFDPreview.Visible = False
        Init_UploadDetailArray()
        LstView_PCMem.Columns.Item(0).Text = "Panel #"
        LstView_PCMem.Columns.Item(1).Text = "Panel Name"
    End Sub
    ''' <summary>
    ''' Downloads the DFD rows selected in LstView_DFDMem. Each row index + 1 is copied into
    ''' DFDTransferArray, which holds up to 801 store numbers. The DataTransfer ribbon panel is
    ''' disabled for the duration. Each store is fetched only if its flag is valid, and after
    ''' selecting the store, a reply that contains the character 6 skips it with a
    ''' communication-error message.
    ''' </summary>
    Private Sub Btn_DFD_PC_Selected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DFD_PC_Selected.Click
        Dim Status As String
        Dim DFDTransferIndices As ListView.SelectedIndexCollection
        Dim DFDTransferArray(0 To 800) As Int32

        Status = ""
        Dim temp_Item As Int32
        temp_Item = 0
        AppGlobals.Download_ProgressBar = Pbar_Download
        ' Disabled here and re-enabled at the end, so the user cannot change tab in the middle of
        ' a transfer.
        Frm_MainContainer.Set_RBar_Active(Frm_MainContainer.RPan_DataTransfer, False)
        DFDTransferIndices = LstView_DFDMem.SelectedIndices

        ' << Transfer the items from a ListView to an Integer Array

        Dim index As Int32

        For index = 0 To DFDTransferIndices.Count - 1
            DFDTransferArray(index) = DFDTransferIndices(index) + 1
        Next

        If Frm_MainContainer.Get_DFDConnected_State = True Then
            Pnl_Progress.Visible = True
            ' Lets just double check that the model is correct
            write_com("ARM", "", False, False, 0, False, vbCr)
            If (TransferMode = 1) Then ' << Panel State
                If (SelectedViewType = 1) Then
                    ' The panel chosen by Store_Current_Waveform is kept in temp_Item so
                    ' Restore_Current_Configuration can reselect it after the loop.
                    temp_Item = Store_Current_Waveform()

                    For index = 0 To DFDTransferIndices.Count - 1
                        Lbl_ProgressMessage.Text = "Downloading PANEL : " + (DFDTransferArray(index)).ToString
                        If (ValidDFDPanels(DFDTransferArray(index)).IsValid = True) Then
                            Application.DoEvents()
                            Status = write_com("WPS", DFDTransferArray(index), False, False, 0, False, vbCr)
                            If InStr(Status, 6) = 0 Then
                                Status = write_com("WSM", 1, False, False, 0, False, vbCr)
                                Status = write_com("ADP", "", False, False, 35, False, vbCr)
                                Get_Panel(0, DFDTransferArray(index), True)
                            Else
                                MsgBox(My.Resources.RS_CommError)
                            End If
                        End If
                    Next
                    Populate_PCPanels()
                    Restore_Current_Configuration(temp_Item)

                ElseIf (SelectedViewType = 2) Then
                    temp_Item = Store_Current_Waveform()
                    For index = 0 To DFDTransferIndices.Count - 1
                        If (ValidDFDALogs(DFDTransferArray(index)).IsValid = True) Then
                            Lbl_ProgressMessage.Text = "Downloading ALOG : " + (DFDTransferArray(index)).ToString
                            Application.DoEvents()
                            Status = write_com("WAS", DFDTransferArray(index), False, False, 0, False, vbCr)
                            If InStr(Status, 6) = 0 Then
                                Status = write_com("WAM", 1, False, False, 0, False, vbCr)
                                Status = write_com("ADA", "", False, False, 35, False, vbCr)
                                Get_Alog(0, DFDTransferArray(index), True)
                            Else
                                MsgBox(My.Resources.RS_CommError)
                            End If
                        End If
                    Next
                    Populate_PCAlogs()
                    Restore_Current_Configuration(temp_Item)
                Else
                    For index = 0 To DFDTransferIndices.Count - 1
                        If (ValidDFDBScans(DFDTransferArray(index)).IsValid = True) Then
                            Lbl_ProgressMessage.Text = "Downloading BScan : " + DFDTransferArray(index).ToString
                            ' For BScans and plans the ARM reply is the one checked before each
                            ' fetch, since no store-select command is sent.
                            Status = write_com("ARM", "", False, False, 0, False, vbCr)
                            If InStr(Status, 6) = 0 Then
                                Get_BScan(0, DFDTransferArray(index))
                            Else
                                MsgBox(My.Resources.RS_CommError)
                            End If
                        End If
                    Next
                    Populate_PCBScans()
                    ' NO current configuration is stored in the DFD for BScans
                End If
            ElseIf (TransferMode = 2) Then
                For index = 0 To DFDTransferIndices.Count - 1
                    If (ValidDFDInsplan(DFDTransferArray(index)).IsValid = True) Then
                        Lbl_ProgressMessage.Text = "Downloading Plan : " + ValidDFDInsplan(DFDTransferArray(index)).PlanName
                        Status = write_com("ARM", "", False, False, 0, False, vbCr)
                        If InStr(Status, 6) = 0 Then
                            Get_Inspection_Plan(GetNextFreeIPSlot, DFDTransferArray(index))
                        Else
                            MsgBox(My.Resources.RS_CommError)
                        End If
                        ' The PC plan list is rebuilt after each downloaded plan, so new slots
                        ' appear while the loop is still running.
                        Populate_PCInspect()
                    End If
                Next
            End If

        End If
        Frm_MainContainer.Set_RBar_Active(Frm_MainContainer.RPan_DataTransfer, True)  ' << Enable Tab change (if applicable)
        Pnl_Progress.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Rebuilds the PC list for the current mode and view type. OpenDataFile calls it after loading
    ''' a file.
    ''' </summary>
    Public Sub Refresh_PCTreeView()
        If (TransferMode = 1) Then
            If SelectedViewType = 1 Then
                Populate_PCPanels()

            ElseIf (SelectedViewType = 2) Then
                Populate_PCAlogs()
            Else
                Populate_PCBScans()
            End If
        Else
            Populate_PCInspect()
        End If

    End Sub

    ''' <summary>
    ''' Uploads every valid PC store of the current type from PCDataFile(0) to the DFD store with
    ''' the same number. Reset_TransFail runs first, and each write also needs Get_TransFail() to be
    ''' False, so after a failed write the remaining stores are skipped. Afterwards the DFD flags
    ''' are re-read with GetValidDFDindex and the lists are rebuilt.
    ''' </summary>
    Private Sub Btn_PC_DFD_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PC_DFD_All.Click
        Dim DFDTransferIndex As Int32
        Dim Status As String
        Status = ""
        DFDTransferIndex = 0

        Reset_TransFail()
        If Frm_MainContainer.Get_DFDConnected_State = True Then
            Pnl_Progress.Visible = True
            Dim index As Int32
            If (TransferMode = 1) Then ' << Panel State

                ' Do first panels
                If (SelectedViewType = 1) Then ' << Panels
                    ' Panel uploads need a loaded PC file. Otherwise nothing is written and only
                    ' the completion call and panel hide below run.
                    If (PCDataFile(0).IsLoaded = True) Then
                        DFDTransferIndex = Store_Current_Waveform()

                        For index = 0 To ValidDFDPanels.GetUpperBound(0)
                            Lbl_ProgressMessage.Text = "Uploading PANEL : " + index.ToString
                            If (PCDataFile(0).Panels(index).IsValid = True And Get_TransFail() = False) Then
                                Application.DoEvents()
                                Write_Panel(0, index, index)
                            End If
                        Next
                        Restore_Current_Configuration(DFDTransferIndex)
                        ' Zero has to be entered to tell the routine to write to the DFD

                        Store_Memory("", 0, 0)
                        GetValidDFDindex()
                        Populate_DFDPanels()

                    End If
                ElseIf (SelectedViewType = 2) Then
                    ' Alogs to DFD
                    If (PCDataFile(0).IsLoaded = True) Then
                        ' Alogs whose Serial does not contain the DFD's model string are skipped
                        ' silently inside the loop.
                        MsgBox("Only Valid Alogs for DFD Model Will be Transferred", MsgBoxStyle.Information)

                        DFDTransferIndex = Store_Current_Waveform()
                        For index = 0 To CInt(AppGlobals.MaxAlogsInFile)
                            If (PCDataFile(0).Alogs(index).IsValid = True And Get_TransFail() = False) Then
                                Lbl_ProgressMessage.Text = "Uploading ALOG : " + index.ToString
                                Application.DoEvents()
                                ' Same model test as the PC list icons and DragOver, so only Alogs
                                ' shown with the compatible icon are written.
                                If InStr(PCDataFile(SelectedFileIndex).Alogs(index).Serial.Value, Ref_Info_DFD.model) > 0 Then
                                    Write_Alog(0, index, index)

                                End If
                            End If
                        Next
                        Restore_Current_Configuration(DFDTransferIndex)
                        GetValidDFDindex()
                        Populate_PCAlogs()
                        Populate_DFDAlogs()
                    End If
                Else
                    ' Now do BScans

                    For index = 0 To ValidDFDBScans.GetUpperBound(0)
                        If (PCDataFile(0).DFDBScan(index).IsValid = True And Get_TransFail() = False) Then
                            Lbl_ProgressMessage.Text = "Uploading BScan : " + index.ToString
                            Application.DoEvents()
                            Write_BScan(0, index, index)
                        End If
                    Next
                    GetValidDFDindex()
                    Populate_DFDBScan()
                    Populate_PCBScans()

                End If

            Else ' << Inspection Plans
                ' In plan mode, PC plans at indexes 0 to 100 (the BScan array's bound) are written
                ' with Write_Inspection_Plan, each gated by the same transfer-fail flag.
                For index = 0 To ValidDFDBScans.GetUpperBound(0)
                    If (InspectionPlans(index).IsValid = True And Get_TransFail() = False) Then
                        Lbl_ProgressMessage.Text = "Downloading Inspection Plan : " + InspectionPlans(index).ISP_Settings.Location_ID
                        Application.DoEvents()
                        Write_Inspection_Plan(index)
                    End If
                Next
                Populate_DFDInspect()
                Populate_PCInspect()
            End If
            ' Tells the communications form the operation finished, and only after a connected
            ' transfer.
            Frm_Communications.Operation_Complete()
            Pnl_Progress.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Uploads PC stores to the DFD. In store mode it writes the drag-and-drop pairs in
    ''' UploadDetailsArray, not the current selection, and then clears all pairs. In plan mode it
    ''' writes the PC plans whose row numbers are in DFDTransferArray. Panel and Alog writes are
    ''' wrapped by Store_Current_Waveform and Restore_Current_Configuration, and the progress panel
    ''' closes after a two-second pause.
    ''' </summary>
    Private Sub Btn_PC_DFD_Selected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PC_DFD_Selected.Click
        Dim Status As String
        Dim DFDTransferIndices As ListView.SelectedIndexCollection
        Dim DFDTransferArray(0 To 800) As Int32
        Status = ""
        Dim DFDTransferIndex As Int32
        DFDTransferIndex = 0
        DFDTransferIndices = LstView_PCMem.SelectedIndices
        Dim index As Int32
        ' Selected rows become one-based plan numbers. Only the plan-mode branch uses this array.
        For index = 0 To DFDTransferIndices.Count - 1
            DFDTransferArray(index) = DFDTransferIndices(index) + 1
        Next

        If Frm_MainContainer.Get_DFDConnected_State = True Then
            Reset_TransFail()
            If (TransferMode = 1) Then
                Pnl_Progress.Visible = True
                If (SelectedViewType = 1) Then ' << Panels
                    DFDTransferIndex = Store_Current_Waveform()
                    ' Each valid pair writes PC store PCSource from file 0 to DFD store
                    ' DFDDestination. The order is the order in which slots were filled.
                    For index = 0 To UploadDetailsArray.GetUpperBound(0) - 1

                        Lbl_ProgressMessage.Text = "Uploading Panel : S:" & UploadDetailsArray(index).PCSource & " To DFD:" & UploadDetailsArray(index).DFDDestination
                        If (UploadDetailsArray(index).isValid = True) Then
                            Application.DoEvents()
                            Write_Panel(0, UploadDetailsArray(index).PCSource, UploadDetailsArray(index).DFDDestination)
                        End If

                    Next
                    Restore_Current_Configuration(DFDTransferIndex)

                    Store_Memory("", 0, 0)
                    Populate_DFDPanels()


                ElseIf (SelectedViewType = 2) Then ' << Alogs

                    DFDTransferIndex = Store_Current_Waveform()
                    For index = 0 To UploadDetailsArray.GetUpperBound(0) - 1
                        If (UploadDetailsArray(index).isValid = True) Then
                            Lbl_ProgressMessage.Text = "Uploading ALOG : S:" & UploadDetailsArray(index).PCSource & " To DFD:" & UploadDetailsArray(index).DFDDestination
                            Application.DoEvents()
                            Write_Alog(0, UploadDetailsArray(index).PCSource, UploadDetailsArray(index).DFDDestination)
                            ' Marks the written DFD row with the used-Alog image and repaints it
                            ' right away, so progress shows during a long upload.
                            LstView_DFDMem.Items(UploadDetailsArray(index).DFDDestination - 1).ImageIndex = 3

                            LstView_DFDMem.RedrawItems(UploadDetailsArray(index).DFDDestination - 1, UploadDetailsArray(index).DFDDestination - 1, False)
                        End If

                    Next

                    Restore_Current_Configuration(DFDTransferIndex)
                    'Now to visualise it
                    Store_Memory("", 0, 0)
                    ' Populate_DFDAlogs keeps the list virtual, and the Invalidate, Focus and
                    ' Refresh calls make it ask for its rows again.
                    Populate_DFDAlogs()
                    LstView_DFDMem.Invalidate()
                    LstView_DFDMem.Focus()
                    LstView_DFDMem.Refresh()
                ElseIf (SelectedViewType = 3) Then ' << BScan

                    For index = 0 To UploadDetailsArray.GetUpperBound(0) - 1

                        If (UploadDetailsArray(index).isValid = True) Then
                            Lbl_ProgressMessage.Text = "Uploading ALOG : S:" & UploadDetailsArray(index).PCSource & " To DFD:" & UploadDetailsArray(index).DFDDestination
                            Application.DoEvents()
                            Write_BScan(0, UploadDetailsArray(index).PCSource, UploadDetailsArray(index).DFDDestination)
                        End If
                    Next

                    Store_Memory("", 0, 0)
                    Populate_PCBScans()
                    Populate_DFDBScan()

                Else
                    Populate_PCBScans()
                End If
                ' All pending pairs are discarded once the uploads are done, so pressing the
                ' button again does not repeat them.
                Init_UploadDetailArray()
            Else

                For index = 0 To DFDTransferArray.GetUpperBound(0)

                    If InspectionPlans(DFDTransferArray(index)).IsValid Then
                        Pnl_Progress.Visible = True
                        Lbl_ProgressMessage.Text = "Uploading Plan : " + InspectionPlans(DFDTransferArray(index)).ISP_Settings.Location_ID
                        Application.DoEvents()
                        Write_Inspection_Plan(DFDTransferArray(index))

                        Pnl_Progress.Visible = False
                    End If
                Next
                Populate_DFDInspect()

            End If
            ' Fills the bar and keeps the panel up for two seconds so the finished state is
            ' visible.
            Set_ProgressBar(100)
            Delay(2000)
            Pnl_Progress.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The value must lie within the bar's Minimum and Maximum, or ProgressBar throws
    ''' ArgumentOutOfRangeException. The callers here pass 10 to 100.
    ''' </summary>
    Public Sub Set_ProgressBar(ByVal Value As Int32)
        Pbar_Download.Value = Value
    End Sub

    ''' <summary>
    ''' Erases all panels on a connected DFD with WPS 0, WSM 2, ADP and WPS 1, pausing 10 ms between
    ''' them. The command text and argument are sent together in the first parameter. The panel
    ''' flags are then cleared, Store_Memory runs, and the DFD list is redrawn. Returns True whether
    ''' or not the DFD was connected.
    ''' </summary>
    Public Function ClearAll_DFDPanels() As Boolean
        Dim Status As String = ""
        If Frm_MainContainer.Get_DFDConnected_State = True Then
            Status = write_com("WPS 0", "", False, False, 0, False, vbCr)
            Delay(10)
            Status = write_com("WSM 2", "", False, False, 0, False, vbCr)
            Delay(10)
            Status = write_com("ADP", "", False, False, 0, False, vbCr)
            Delay(10)
            Status = write_com("WPS 1", "", False, False, 0, False, vbCr)
            ReInitialise_ValidDFDPanels()
            Store_Memory("", 0, 0)
            Refresh_DFDList()
        End If
        Return True
    End Function


    ''' <summary>
    ''' Erases all Alogs with WAS 0, WAM 2, ADA, ADP and WAS 1, stepping the progress bar through
    ''' 10, 30, 70, 90 and 100. A 500 ms pause comes before ADA. The Alog flags and labels are then
    ''' cleared and the virtual list repainted. Returns True in every case.
    ''' </summary>
    Public Function ClearAll_DFDAlogs() As Boolean
        Dim Status As String = ""
        If Frm_MainContainer.Get_DFDConnected_State = True Then
            Pnl_Progress.Visible = True
            Lbl_ProgressMessage.Text = "Please wait"
            Set_ProgressBar(10)
            Status = write_com("WAS 0", "", False, False, 0, False, vbCr)
            Delay(10)
            Status = write_com("WAM 2", "", False, False, 0, False, vbCr)
            Delay(10)
            Set_ProgressBar(30)
            Delay(500)
            Set_ProgressBar(70)
            Status = write_com("ADA", "", False, False, 0, False, vbCr)
            Set_ProgressBar(90)
            Delay(10)
            Status = write_com("ADP", "", False, False, 0, False, vbCr)
            Delay(10)
            Status = write_com("WAS 1", "", False, False, 0, False, vbCr)
            ReInitialise_ValidDFDALogs()
            Store_Memory("", 0, 0)
            Update_DFDAlogs()
            Set_ProgressBar(100)
            Pnl_Progress.Visible = False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Erases all BScans with WBN 0, WBM 2, ABA and WBN 1, then clears the BScan flags and redraws
    ''' the DFD list for the current view. Returns True in every case.
    ''' </summary>
    Public Function ClearAll_DFDBScans() As Boolean
        Dim Status As String = ""
        If Frm_MainContainer.Get_DFDConnected_State = True Then
            Status = write_com("WBN 0", "", False, False, 0, False, vbCr)
            Delay(10)
            Status = write_com("WBM 2", "", False, False, 0, False, vbCr)
            Delay(10)
            Status = write_com("ABA", "", False, False, 0, False, vbCr)
            Delay(10)
            Status = write_com("WBN 1", "", False, False, 0, False, vbCr)

            ReInitialise_ValidBscans()
            Store_Memory("", 0, 0)
            Refresh_DFDList()
            Update_DFDAlogs()
        End If
        Return True
    End Function

    Private Sub LstView_PCMem_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim X_Coord As Int32
        Dim Y_Coord As Int32
        Dim Client_Point As Point
        If (TransferMode = 1) Then
            X_Coord = MousePosition.X
            Y_Coord = MousePosition.Y
            Client_Point.X = X_Coord
            Client_Point.Y = Y_Coord


            System.Threading.Thread.Sleep(2000)
            Dim TempArray(0 To 255) As String
            Dim Index As Int32
            For Index = 0 To Alogs(2).ALog.maxVals.GetUpperBound(0)
                TempArray(Index) = Alogs(2).ALog.maxVals(Index).Value
            Next

        End If
    End Sub

    ''' <summary>
    ''' Must be called before the form lays out, because the Layout handler reads TransferMode to
    ''' choose the controls and lists to show. Values other than 1 and 2 become 0.
    ''' </summary>
    Public Sub SetTransferViewMode(ByVal ViewMode As Int32)
        If (ViewMode = 1) Then
            TransferMode = 1
        ElseIf (ViewMode = 2) Then
            TransferMode = 2
        Else
            TransferMode = 0
        End If

    End Sub

    ''' <summary>
    ''' Prepares the DFD for a panel or Alog transfer. It finds a free panel slot with
    ''' GetValidPanelindex, selects it with WPS and sends WSM "0" and ADP. The slot number is
    ''' returned so Restore_Current_Configuration can reselect it later. If the DFD is not connected
    ''' or every slot is used, the slot is 0.
    ''' </summary>
    Private Function Store_Current_Waveform() As Int32
        Dim Status As String = ""
        Dim Panel_Index As Int32
        Panel_Index = GetValidPanelindex()
        '  Set panel

        Status = write_com("WPS", Panel_Index, False, False, 0, False, vbCr)
        ' Set main waveform
        Status = write_com("WSM", "0", False, False, 0, False, vbCr)
        Status = write_com("ADP", "", False, False, 0, False, vbCr)
        Return Panel_Index
    End Function

    ''' <summary>
    ''' Refreshes the panel flags from the DFD and returns the highest panel number not flagged
    ''' valid, or 0 if every panel from DataStructures.MaxPanels down to 1 is used or the DFD is not
    ''' connected. Model types 4 and above use ANZ and Process_Advanced_PanelList. Older ones use an
    ''' APL comma list. Flags are only ever set here, never cleared.
    ''' </summary>
    Private Function GetValidPanelindex() As Int32
        Dim Status As String
        Dim result() As String
        Dim length, valid, index, Pval As Int32
        'Find the first working panel
        length = 0
        valid = 0
        Dim ValidLocation As Int32 = 0
        Dim RText As String
        If (Frm_MainContainer.Get_DFDConnected_State = True) Then
            If Ref_Info_DFD.Modeltype >= 4 Then
                RText = write_com("ANZ", "", False, False, 0, True, vbCr) ' << REquest panel list 
                Process_Advanced_PanelList(RText)

            Else


                Status = write_com("APL", "", False, False, 0, True, vbCr)
                ' Element 0 of the APL reply is skipped, and elements 1 to UBound are read as
                ' panel numbers with Val. For example, a reply with three comma-separated fields
                ' whose last two are 3 and 7 gives UBound 2 and marks panels 3 and 7 valid.
                result = Split(Status, ",")
                length = UBound(result)
                ' Changed from length to one as first value does not contain valid info
                valid = length
                For index = 1 To CInt(Val(length))
                    ' Val reads leading digits and gives 0 when there are none, so a non-numeric
                    ' field marks panel 0 valid. Negative values are skipped.
                    Pval = CInt(Val(result(index)))
                    If Pval >= 0 Then
                        SetValidDFDPanelsState(Pval, True)
                    End If
                Next
            End If
            ' << INstead of returning the length of the panel list .... 
            For index = DataStructures.MaxPanels To 1 Step -1
                If GetValidDFDPanelsState(index) = False Then
                    ValidLocation = index
                    Exit For
                End If
            Next

            Return ValidLocation
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Re-reads the DFD's Alog list (AWL) the same way GetValidPanelindex reads panels. Listed
    ''' store numbers are flagged valid and the highest unflagged number from
    ''' DataStructures.MaxALogs down is returned, or 0 when disconnected. The callers here use it
    ''' only to refresh the flags.
    ''' </summary>
    Private Function GetValidDFDindex() As Int32
        Dim Status As String
        Dim result() As String
        Dim length, valid, index, Pval As Int32
        'Find the first working panel
        length = 0
        valid = 0
        Dim ValidLocation As Int32 = 0
        If (Frm_MainContainer.Get_DFDConnected_State = True) Then
            Status = write_com("AWL", "", False, False, 0, True, vbCr)
            result = Split(Status, ",")
            length = UBound(result)
            ' Changed from length to one as first value does not contain valid info
            valid = length
            For index = 1 To CInt(Val(length))
                Pval = CInt(Val(result(index)))
                If Pval >= 0 Then
                    SetValidDFDALogsState(Pval, True)
                End If
            Next
            ' << INstead of returning the length of the panel list .... 
            For index = DataStructures.MaxALogs To 1 Step -1
                If GetValidDFDALogState(index) = False Then
                    ValidLocation = index
                    Exit For
                End If
            Next


            Return ValidLocation
        End If
        Return 0
    End Function


    ''' <summary>
    ''' Reselects panel index and sends WSM 1 with ADP, then WSM 2 with ADP, and finally selects
    ''' panel 1. Each step is separated by a 25 ms sleep that blocks the UI thread. The index is
    ''' normally the value Store_Current_Waveform returned before the transfer.
    ''' </summary>
    Private Sub Restore_Current_Configuration(ByVal index As Int32)
        Dim Status As String = ""
        'Set panel to zero as well and the current waveform memory to 1 (for transfer)
        Status = write_com("WPS", index, False, False, 0, False, vbCr)
        System.Threading.Thread.Sleep(25)
        Status = write_com("WSM", 1, False, False, 0, False, vbCr)
        System.Threading.Thread.Sleep(25)
        Status = write_com("ADP", "", False, False, 0, False, vbCr)
        System.Threading.Thread.Sleep(25)
        Status = write_com("WPS", index, False, False, 0, False, vbCr)
        System.Threading.Thread.Sleep(25)
        Status = write_com("WSM", 2, False, False, 0, False, vbCr)
        System.Threading.Thread.Sleep(25)
        Status = write_com("ADP", "", False, False, 0, False, vbCr)
        System.Threading.Thread.Sleep(25)
        Status = write_com("WPS", 1, False, False, 0, False, vbCr)
    End Sub

    ''' <summary>
    ''' Lets the user pick a file, removes any existing file of that name, then calls
    ''' SaveInspectionPlan_to_File with the same name for each valid plan from slot 1 upward. Slot 0
    ''' is not saved.
    ''' </summary>
    Public Sub SaveInspectionPlans()
        Dim index As Int32
        index = 0
        If Dlg_SaveFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Need to delete the file if it already exists
            RemoveOldFile(Dlg_SaveFile.FileName)

            For index = 1 To InspectionPlans.GetUpperBound(0)
                If (InspectionPlans(index).IsValid = True) Then

                    SaveInspectionPlan_to_File(index, Dlg_SaveFile.FileName)

                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads a plan collection file through OpenInspectionCollection_from_File without refreshing
    ''' any list.
    ''' </summary>
    Public Sub OpenInspectionPlans(ByVal Filename As String)
        OpenInspectionCollection_from_File(Filename)

    End Sub

    ''' <summary>
    ''' Opens a PC data file with a file filter chosen by TransferMode. In mode 1 only names
    ''' containing ".dfd" are read, into PCDataFile(0). In plan mode ".sip" loads one plan into the
    ''' next free slot and ".sic" loads a collection. The plan lists are refreshed afterwards even
    ''' when the format was rejected.
    ''' </summary>
    Public Sub OpenDataFile()
        Dim Filename As String = ""
        If (TransferMode = 1) Then
            Dlg_OpenDataFile.Filter = "ZALNOTIX File|*.dfd|PrireTro File|*.dfl|All Files|*.*"
        Else
            Dlg_OpenDataFile.Filter = "IP Collection|*.Sic|Inspection Plan|*.Sip|All Files|*.*"
        End If

        If Dlg_OpenDataFile.ShowDialog = Windows.Forms.DialogResult.OK Then

            Filename = Dlg_OpenDataFile.FileName
            If (TransferMode = 1) Then

                ' InStr matches anywhere in the lower-cased path, so a name such as "x.dfd.bak" is
                ' accepted as well.
                If (InStr(Dlg_OpenDataFile.FileName.ToLower, ".dfd")) > 0 Then
                    ReadDatafromFile(Filename, 0)
                    Refresh_PCTreeView()
                Else
                    MsgBox(My.Resources.RS_Unknown_File_Format, MsgBoxStyle.Exclamation)
                End If
            Else

                If (InStr(Filename.ToLower, ".sip")) > 0 Then
                    OpenInspectionPlan_from_file(GetNextFreeIPSlot, Filename)

                ElseIf (InStr(Filename.ToLower, ".sic")) > 0 Then
                    OpenInspectionCollection_from_File(Filename)
                Else
                    MsgBox(My.Resources.RS_Unknown_File_Format, MsgBoxStyle.Exclamation)
                End If

                Refresh_InpectionPlan_List()
                Populate_PCInspect()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Combo index 0 picks file 0 and any other index picks file 1. Only the panel and Alog views
    ''' are repopulated here.
    ''' </summary>
    Private Sub Cmb_FileIndex_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_FileIndex.SelectedIndexChanged
        If (TransferMode = 1) Then
            If Cmb_FileIndex.SelectedIndex = 0 Then
                SelectedFileIndex = 0
            Else

                SelectedFileIndex = 1
            End If
            If (SelectedViewType = 1) Then
                Populate_PCPanels()
            ElseIf (SelectedViewType = 2) Then
                Populate_PCAlogs()
            End If
        End If

    End Sub

    ''' <summary>
    ''' SelectedViewType is set before Populate_DFDAlogs because that routine switches to the
    ''' virtual list only when the value is already 2. Both selected-transfer buttons are disabled
    ''' until a new selection passes the checks in the SelectedIndexChanged handlers.
    ''' </summary>
    Private Sub Btn_Alogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Alogs.Click
        ' First update the arry with the contents of the DFD
        SelectedViewType = 2
        Btn_DFD_PC_Selected.Enabled = False
        Btn_PC_DFD_Selected.Enabled = False
        Btn_BScan.Checked = False
        Btn_Panels.Checked = False
        Populate_DFDAlogs()
        Populate_PCAlogs()
        Chk_ShowDFDPreview.Visible = False
        Init_UploadDetailArray()
        LstView_PCMem.Columns.Item(0).Text = "Alog #"
        LstView_PCMem.Columns.Item(1).Text = "Alog Name"
    End Sub

    ''' <summary>
    ''' Switches to panel view: the other view buttons are unchecked, both lists rebuilt, pending
    ''' pairs cleared and the PC columns relabelled. The selected-transfer buttons stay off until a
    ''' valid selection re-enables them.
    ''' </summary>
    Private Sub Btn_Panels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Panels.Click
        ' First update the arry with the contents of the DFD
        SelectedViewType = 1
        Btn_DFD_PC_Selected.Enabled = False
        Btn_PC_DFD_Selected.Enabled = False
        Btn_Alogs.Checked = False
        Btn_BScan.Checked = False

        Populate_DFDPanels()
        Populate_PCPanels()
        Chk_ShowDFDPreview.Visible = False
        Init_UploadDetailArray()
        LstView_PCMem.Columns.Item(0).Text = "Panel #"
        LstView_PCMem.Columns.Item(1).Text = "Panel Name"
    End Sub

    ''' <summary>
    ''' Switches to BScan view in the same way. The PC list is built before the DFD list, which also
    ''' takes the DFD list out of virtual mode.
    ''' </summary>
    Private Sub Btn_BScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_BScan.Click
        ' First update the arry with the contents of the DFD
        SelectedViewType = 3
        Btn_DFD_PC_Selected.Enabled = False
        Btn_PC_DFD_Selected.Enabled = False
        Btn_Alogs.Checked = False
        Btn_Panels.Checked = False

        Populate_PCBScans()
        Populate_DFDBScan()
        Chk_ShowDFDPreview.Visible = False
        Init_UploadDetailArray()
        LstView_PCMem.Columns.Item(0).Text = "BScan #"
        LstView_PCMem.Columns.Item(1).Text = "BScan Name"
    End Sub

    ''' <summary>
    ''' Only sets the flag, which QuickDownload checks before each store, so the store currently
    ''' being read is finished first.
    ''' </summary>
    Private Sub Btn_DownloadCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DownloadCancel.Click
        Download_Stop_Flag = True
        Lbl_ProgressMessage.Text = My.Resources.RS_Download_CancelMessage
    End Sub

    ''' <summary>
    ''' Lets transfer code elsewhere update the progress text. DoEvents makes the label repaint
    ''' during long blocking loops.
    ''' </summary>
    Public Sub Set_Text_Label(ByVal LabelText As String)
        Me.Lbl_ProgressMessage.Text = LabelText
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' After an OK confirmation, clears one section of PCDataFile(0) (1 panels, 2 Alogs, 3 BScans)
    ''' and rebuilds the matching PC list. Other values do nothing.
    ''' </summary>
    Public Sub Clear_PC_Structure(ByVal DataSet As Int32)
        Select Case DataSet
            Case 1
                ' << Panels
                If MsgBox(My.Resources.RS_Confirm_Panel_Delete_PC, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ReInitialise_PCDataFileStruct(0, DataSet)
                    Populate_PCPanels()
                End If
            Case 2
                ' << Alogs
                If MsgBox(My.Resources.RS_Confirm_Alog_Delete_PC, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ReInitialise_PCDataFileStruct(0, DataSet)
                    Populate_PCAlogs()
                End If
            Case 3
                ' << BScans
                If MsgBox(My.Resources.RS_Confirm_BScan_Delete_PC, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ReInitialise_PCDataFileStruct(0, DataSet)
                    Populate_PCBScans()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The message is emptied whenever the progress panel appears. Callers therefore set
    ''' Lbl_ProgressMessage after making the panel visible, as the transfer handlers do.
    ''' </summary>
    Private Sub Pnl_Progress_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pnl_Progress.VisibleChanged
        If Pnl_Progress.Visible = True Then
            Lbl_ProgressMessage.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, sends the plan-clear command to the DFD, then re-reads the DFD plan list
    ''' and redraws it so the list shows what the DFD reports.
    ''' </summary>
    Public Sub Clear_All_DFDPlans()
        If (MsgBox(My.Resources.RS_Delete_IP_Confirm, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then
            write_com("AIZ12,", "0", False, False, 0, False, vbCr)
            Refresh_InpectionPlan_List()
            Populate_DFDInspect()
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds ValidDFDInsplan from the Get_Valid_InspPlan reply. The reply is split on Chr(29),
    ''' element 0 is skipped, and each later element is split on Chr(30) into a plan number and a
    ''' name. Only elements with exactly two parts are used. For example, "12" &amp; Chr(30) &amp;
    ''' "North" gives Val 12 and marks plan 12 valid with the name "North".
    ''' </summary>
    Public Sub Refresh_InpectionPlan_List()
        Dim result() As String
        Dim length As String
        Dim index As Int32
        Dim PlanIndice() As String

        Dim Status As String = Get_Valid_InspPlan()
        ' All flags are cleared first, so plans no longer reported by the DFD show as empty.
        Initialise_ValidDFDInspectionPlan()

        result = Split(Status, Chr(29))
        Dim ValidIP As Int32
        length = UBound(result)

        For index = 1 To CInt(Val(length))

            ' Val stops at the first non-digit, so the Chr(30) and name after the number do not
            ' affect the plan number.
            ValidIP = CInt(Val(result(index)))
            PlanIndice = Split(result(index), Chr(30))

            If (ValidIP >= 0 And PlanIndice.GetUpperBound(0) = 1) Then

                SetValidDFDInspectPState(ValidIP, True, PlanIndice(1).TrimEnd(Chr(4)))

            End If
        Next

    End Sub

    ''' <summary>
    ''' Enables DFD-to-PC "selected" only when at least one row is selected and every selected row's
    ''' store (row + 1) is flagged valid for the current view or for plans. An empty selection
    ''' disables it.
    ''' </summary>
    Private Sub LstView_DFDMem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstView_DFDMem.SelectedIndexChanged
        ' Set can copy property only if the selected index is valid. 
        ' Need to test mult selection as well
        Dim CanCopy As Boolean
        Dim DFDTransferIndices As ListView.SelectedIndexCollection
        Dim DFDTransferArray(0 To 800) As Int32
        CanCopy = True

        DFDTransferIndices = LstView_DFDMem.SelectedIndices
        If DFDTransferIndices.Count <> 0 Then

            Dim index As Int32
            If (TransferMode = 1) Then
                If (SelectedViewType = 1) Then
                    For index = 0 To DFDTransferIndices.Count - 1
                        If ValidDFDPanels(DFDTransferIndices(index) + 1).IsValid = False Then
                            CanCopy = False
                        End If
                    Next
                ElseIf (SelectedViewType = 2) Then
                    For index = 0 To DFDTransferIndices.Count - 1
                        If ValidDFDALogs(DFDTransferIndices(index) + 1).IsValid = False Then
                            CanCopy = False
                        End If
                    Next
                Else
                    For index = 0 To DFDTransferIndices.Count - 1
                        If ValidDFDBScans(DFDTransferIndices(index) + 1).IsValid = False Then
                            CanCopy = False
                        End If
                    Next
                End If
            Else

                For index = 0 To DFDTransferIndices.Count - 1
                    If ValidDFDInsplan(DFDTransferIndices(index) + 1).IsValid = False Then
                        CanCopy = False
                    End If
                Next

            End If
            If (CanCopy = True) Then
                Btn_DFD_PC_Selected.Enabled = True ' << Enable the DFD to PC BUtton
            Else
                Btn_DFD_PC_Selected.Enabled = False
            End If


        Else
            Btn_DFD_PC_Selected.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables PC-to-DFD "selected" only when every selected PC row is a valid store or plan in
    ''' file 0 and no transfer has failed. In the Alog view the check runs only when PCDataFile(0)
    ''' is loaded. An empty selection disables the button.
    ''' </summary>
    Private Sub LstView_PCMem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstView_PCMem.SelectedIndexChanged
        Dim CanCopy As Boolean
        Dim DFDTransferIndices As ListView.SelectedIndexCollection
        Dim DFDTransferArray(0 To 800) As Int32
        CanCopy = True

        DFDTransferIndices = LstView_PCMem.SelectedIndices
        If DFDTransferIndices.Count <> 0 Then

            Dim index As Int32
            If (TransferMode = 1) Then
                If (SelectedViewType = 1) Then
                    For index = 0 To DFDTransferIndices.Count - 1
                        If Not (PCDataFile(0).Panels(DFDTransferIndices(index) + 1).IsValid And Get_TransFail() = False) Then
                            CanCopy = False
                        End If
                    Next
                ElseIf (SelectedViewType = 2) Then
                    If (PCDataFile(0).IsLoaded = True) Then
                        For index = 0 To DFDTransferIndices.Count - 1
                            If Not (PCDataFile(0).Alogs(DFDTransferIndices(index) + 1).IsValid And Get_TransFail() = False) Then
                                CanCopy = False
                            End If
                        Next
                    End If
                Else
                    For index = 0 To DFDTransferIndices.Count - 1
                        If Not (PCDataFile(0).DFDBScan(DFDTransferIndices(index) + 1).IsValid And Get_TransFail() = False) Then
                            CanCopy = False
                        End If
                    Next
                End If
            Else
                For index = 0 To DFDTransferIndices.Count - 1
                    If Not (InspectionPlans(DFDTransferIndices(index) + 1).IsValid And Get_TransFail() = False) Then
                        CanCopy = False
                    End If
                Next
            End If
            If (CanCopy = True) Then
                Btn_PC_DFD_Selected.Enabled = True ' << Enable the PC to DFD BUtton
            Else
                Btn_PC_DFD_Selected.Enabled = False
            End If


        Else
            Btn_PC_DFD_Selected.Enabled = False
        End If
    End Sub
End Class
