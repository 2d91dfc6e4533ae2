Partial Class Frm_MainContainer
    Inherits System.Windows.Forms.Form

    Friend WithEvents Rib_Menu As DevComponents.DotNetBar.RibbonControl
    Friend WithEvents RibbonPanel2 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents CmbItem_Super As DevComponents.Editors.ComboItem
    Friend WithEvents CmbItem_Quad As DevComponents.Editors.ComboItem
    Friend WithEvents Cmb_ItemActiveView As DevComponents.Editors.ComboItem
    Friend WithEvents Rbar_QuickPrint As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Btn_QuickPrint As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Btn_QuickWeb As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Rbar_OpenOffice As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer11 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents Btn_OO_ExportData As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer12 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents Btn_ViewDoc As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Btn_OO_CloseDoc As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer13 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents Btn_OO_Options As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RBar_Export As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents Btn_CreateDocument As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Btn_ExportDocument As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents RBtn_ViewDoc As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Btn_CloseDocument As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents RBtn_Options As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RBar_AP_File As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Btn_FileOpen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Btn_FileSave As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Cmb_ViewMode As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents Btn_InspectViewHome As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RPan_DataTransfer As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents Rbar_Home As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Btn_Home As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonPanel1 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbonBar4 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer14 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents cmb_Languages As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents CmbItem_English As DevComponents.Editors.ComboItem
    Friend WithEvents CmbItem_French As DevComponents.Editors.ComboItem
    Friend WithEvents CmbItem_Spanish As DevComponents.Editors.ComboItem
    Friend WithEvents CmbItem_German As DevComponents.Editors.ComboItem
    Friend WithEvents CmbItem_Russian As DevComponents.Editors.ComboItem
    Friend WithEvents CmbItem_Hungarian As DevComponents.Editors.ComboItem
    Friend WithEvents CmbItem_Finnish As DevComponents.Editors.ComboItem
    Friend WithEvents CmbItem_Chinese As DevComponents.Editors.ComboItem
    Friend WithEvents CmbItem_Port As DevComponents.Editors.ComboItem
    Friend WithEvents RibbonPanel5 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbonBar8 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Btn_Upgrade_Home As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RBarClose As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Btn_CloseLiceneKey As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RBar_LicenceKey As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer22 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents Btn_LicenceKeyEntry As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Rbar_Thickness As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbonPanel3 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbonBar6 As DevComponents.DotNetBar.RibbonBar

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Rib_Menu = New DevComponents.DotNetBar.RibbonControl
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel
        Me.CmbItem_Super = New DevComponents.Editors.ComboItem
        Me.CmbItem_Quad = New DevComponents.Editors.ComboItem
        Me.Cmb_ItemActiveView = New DevComponents.Editors.ComboItem
        Me.Rbar_QuickPrint = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_QuickPrint = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_QuickWeb = New DevComponents.DotNetBar.ButtonItem
        Me.Rbar_OpenOffice = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer11 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_OO_ExportData = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer12 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_ViewDoc = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_OO_CloseDoc = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer13 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_OO_Options = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_Export = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_CreateDocument = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_ExportDocument = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer
        Me.RBtn_ViewDoc = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_CloseDocument = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer
        Me.RBtn_Options = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_AP_File = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_FileOpen = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_FileSave = New DevComponents.DotNetBar.ButtonItem
        Me.Cmb_ViewMode = New DevComponents.DotNetBar.ComboBoxItem
        Me.Btn_InspectViewHome = New DevComponents.DotNetBar.ButtonItem
        Me.RPan_DataTransfer = New DevComponents.DotNetBar.RibbonPanel
        Me.Rbar_Home = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_Home = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel
        Me.RibbonBar4 = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer14 = New DevComponents.DotNetBar.ItemContainer
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem
        Me.cmb_Languages = New DevComponents.DotNetBar.ComboBoxItem
        Me.CmbItem_English = New DevComponents.Editors.ComboItem
        Me.CmbItem_French = New DevComponents.Editors.ComboItem
        Me.CmbItem_Spanish = New DevComponents.Editors.ComboItem
        Me.CmbItem_German = New DevComponents.Editors.ComboItem
        Me.CmbItem_Russian = New DevComponents.Editors.ComboItem
        Me.CmbItem_Hungarian = New DevComponents.Editors.ComboItem
        Me.CmbItem_Finnish = New DevComponents.Editors.ComboItem
        Me.CmbItem_Chinese = New DevComponents.Editors.ComboItem
        Me.CmbItem_Port = New DevComponents.Editors.ComboItem
        Me.RibbonPanel5 = New DevComponents.DotNetBar.RibbonPanel
        Me.RibbonBar8 = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_Upgrade_Home = New DevComponents.DotNetBar.ButtonItem
        Me.RBarClose = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_CloseLiceneKey = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_LicenceKey = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer22 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_LicenceKeyEntry = New DevComponents.DotNetBar.ButtonItem
        Me.Rbar_Thickness = New DevComponents.DotNetBar.RibbonPanel
        Me.RibbonPanel3 = New DevComponents.DotNetBar.RibbonPanel
        Me.RibbonBar6 = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_ThickHome = New DevComponents.DotNetBar.ButtonItem
        Me.Rtab_Transfer = New DevComponents.DotNetBar.RibbonTabItem
        Me.RTab_Waveforms = New DevComponents.DotNetBar.RibbonTabItem
        Me.RTab_Thickness = New DevComponents.DotNetBar.RibbonTabItem
        Me.RTab_AdvThickness = New DevComponents.DotNetBar.RibbonTabItem
        Me.RTab_Upgrades = New DevComponents.DotNetBar.RibbonTabItem
        Me.RTab_Settings = New DevComponents.DotNetBar.RibbonTabItem
        Me.Office2007StartButton1 = New DevComponents.DotNetBar.Office2007StartButton
        Me.Btn_Help = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_Aboutme = New DevComponents.DotNetBar.ButtonItem
        Me.Pnl_SDLiteMainControl = New System.Windows.Forms.Panel
        Me.LanguageChangeText = New System.Windows.Forms.Label
        Me.Ctx_MenuTheme = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Ctxm_Blue = New System.Windows.Forms.ToolStripMenuItem
        Me.Ctxm_Black = New System.Windows.Forms.ToolStripMenuItem
        Me.Ctxm_Silver = New System.Windows.Forms.ToolStripMenuItem
        Me.Ctxm_VistaGlass = New System.Windows.Forms.ToolStripMenuItem
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_InspectPlanHome = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem
        Me.ComboItem1 = New DevComponents.Editors.ComboItem
        Me.ComboItem2 = New DevComponents.Editors.ComboItem
        Me.ComboItem3 = New DevComponents.Editors.ComboItem
        Me.RBar_AP_Home = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_WaveformHome = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonPanel4 = New DevComponents.DotNetBar.RibbonPanel
        Me.RTab_InspectionPView = New DevComponents.DotNetBar.RibbonTabItem
        Me.Rbar_InspectViewHome = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_InspectHome = New DevComponents.DotNetBar.ButtonItem
        Me.ComboItem4 = New DevComponents.Editors.ComboItem
        Me.ComboItem5 = New DevComponents.Editors.ComboItem
        Me.ComboItem6 = New DevComponents.Editors.ComboItem
        Me.Rbar_Thick_Modes = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer20 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_ImportLansara = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_SaveExcel = New DevComponents.DotNetBar.ButtonItem
        Me.Rbar_Thick_Data = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer21 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_Think_importIP = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_Files = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer10 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_OpenIPCollection = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_SaveIPCollection = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer19 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_OpenCollection = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_Save_Collection = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_Loaded = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer23 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_ClearLoadedPlans = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_CreateActions = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_Generate_IP = New DevComponents.DotNetBar.ButtonItem
        Me.RBtn_FileClose = New DevComponents.DotNetBar.ButtonItem
        Me.RBtn_FileOpen = New DevComponents.DotNetBar.ButtonItem
        Me.ComboItem7 = New DevComponents.Editors.ComboItem
        Me.ComboItem8 = New DevComponents.Editors.ComboItem
        Me.ComboItem9 = New DevComponents.Editors.ComboItem
        Me.RBar_DFDMemory = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_DeleteAllAlogs = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_DeleteAllPanels = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer17 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_DeleteBScans = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_DeleteInspection = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_File = New DevComponents.DotNetBar.RibbonBar
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem
        Me.Rbar_QuickDownload = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_QuickDownload = New DevComponents.DotNetBar.ButtonItem
        Me.Rbar_Clear_Plans = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer24 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_Clear_Plans = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_Clear_Memory = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer25 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_ClearPC_Alogs = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_Clear_PC_Panels = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer26 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_Clear_PC_BScans = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_DA_File = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_OpenIP = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_SaveFile = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_SaveInspectionPlan2 = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_SaveExcelFile = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_SaveFile_IPOnly = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_Valid_Plans = New DevComponents.DotNetBar.RibbonBar
        Me.Cmb_InspectionPlans = New DevComponents.DotNetBar.ComboBoxItem
        Me.ComboItem10 = New DevComponents.Editors.ComboItem
        Me.ComboItem11 = New DevComponents.Editors.ComboItem
        Me.ComboItem12 = New DevComponents.Editors.ComboItem
        Me.Btn_Display = New DevComponents.DotNetBar.ButtonItem
        Me.Rbar_ExportData = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_ExportData = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_SaveIP = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_ViewType = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer18 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_ScanView = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_MinMaxView = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_RangeView = New DevComponents.DotNetBar.ButtonItem
        Me.RBar_DataView = New DevComponents.DotNetBar.RibbonBar
        Me.Btn_DataView = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_PlanView = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_BLNView = New DevComponents.DotNetBar.ButtonItem
        Me.FDlg_SaveFile = New System.Windows.Forms.SaveFileDialog
        Me.FDlg_OpenFile = New System.Windows.Forms.OpenFileDialog
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer
        Me.Btn_Exit = New DevComponents.DotNetBar.ButtonItem
        Me.Btn_KeepTrace = New DevComponents.DotNetBar.CheckBoxItem
        Me.Rib_Menu.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.RPan_DataTransfer.SuspendLayout()
        Me.RibbonPanel2.SuspendLayout()
        Me.RibbonPanel3.SuspendLayout()
        Me.Rbar_Thickness.SuspendLayout()
        Me.RibbonPanel4.SuspendLayout()
        Me.RibbonPanel5.SuspendLayout()
        Me.Ctx_MenuTheme.SuspendLayout()
        Me.SuspendLayout()
        '
        'Rib_Menu
        '
        Me.Rib_Menu.Controls.Add(Me.RibbonPanel1)
        Me.Rib_Menu.Controls.Add(Me.RPan_DataTransfer)
        Me.Rib_Menu.Controls.Add(Me.RibbonPanel2)
        Me.Rib_Menu.Controls.Add(Me.RibbonPanel3)
        Me.Rib_Menu.Controls.Add(Me.Rbar_Thickness)
        Me.Rib_Menu.Controls.Add(Me.RibbonPanel4)
        Me.Rib_Menu.Controls.Add(Me.RibbonPanel5)
        Me.Rib_Menu.Dock = System.Windows.Forms.DockStyle.Top
        Me.Rib_Menu.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Office2007StartButton1, Me.RTab_Settings, Me.Rtab_Transfer, Me.RTab_Waveforms, Me.RTab_Thickness, Me.RTab_AdvThickness, Me.RTab_InspectionPView, Me.RTab_Upgrades})
        Me.Rib_Menu.Location = New System.Drawing.Point(0, 0)
        Me.Rib_Menu.Name = "Rib_Menu"
        Me.Rib_Menu.Size = New System.Drawing.Size(1024, 150)
        Me.Rib_Menu.TabIndex = 0
        Me.Rib_Menu.Text = "Ribbon"
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.Controls.Add(Me.RBarClose)
        Me.RibbonPanel1.Controls.Add(Me.RBar_LicenceKey)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBar4)
        Me.RibbonPanel1.Location = New System.Drawing.Point(0, 56)
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Size = New System.Drawing.Size(1024, 94)
        Me.RibbonPanel1.TabIndex = 1
        '
        'RibbonBar4
        '
        Me.RibbonBar4.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar4.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer14})
        Me.RibbonBar4.Location = New System.Drawing.Point(3, 0)
        Me.RibbonBar4.Name = "RibbonBar4"
        Me.RibbonBar4.Size = New System.Drawing.Size(140, 91)
        Me.RibbonBar4.TabIndex = 0
        Me.RibbonBar4.Text = "Language"
        '
        'LabelItem3
        '
        Me.LabelItem3.Name = "LabelItem3"
        Me.LabelItem3.Text = "Language:"
        '
        'cmb_Languages
        '
        Me.cmb_Languages.ComboWidth = 120
        Me.cmb_Languages.DropDownHeight = 160
        Me.cmb_Languages.Items.AddRange(New Object() {Me.CmbItem_English, Me.CmbItem_French, Me.CmbItem_Spanish, Me.CmbItem_German, Me.CmbItem_Russian, Me.CmbItem_Hungarian, Me.CmbItem_Finnish, Me.CmbItem_Chinese, Me.CmbItem_Port})
        Me.cmb_Languages.Name = "cmb_Languages"
        Me.cmb_Languages.Tooltip = "Language of the program"
        '
        'CmbItem_English
        '
        Me.CmbItem_English.Text = "English"
        '
        'CmbItem_French
        '
        Me.CmbItem_French.Text = "French"
        '
        'CmbItem_Spanish
        '
        Me.CmbItem_Spanish.Text = "Spanish"
        '
        'CmbItem_German
        '
        Me.CmbItem_German.Text = "German"
        '
        'CmbItem_Russian
        '
        Me.CmbItem_Russian.Text = "Russian"
        '
        'CmbItem_Hungarian
        '
        Me.CmbItem_Hungarian.Text = "Hungarian"
        '
        'CmbItem_Finnish
        '
        Me.CmbItem_Finnish.Text = "Finnish"
        '
        'CmbItem_Chinese
        '
        Me.CmbItem_Chinese.Text = "Chinese"
        '
        'CmbItem_Port
        '
        Me.CmbItem_Port.Text = "Portuguese"
        '
        'ItemContainer14
        '
        Me.ItemContainer14.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer14.Name = "ItemContainer14"
        Me.ItemContainer14.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem3, Me.cmb_Languages})
        '
        'RBar_LicenceKey
        '
        Me.RBar_LicenceKey.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_LicenceKey.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer22})
        Me.RBar_LicenceKey.Location = New System.Drawing.Point(143, 0)
        Me.RBar_LicenceKey.Name = "RBar_LicenceKey"
        Me.RBar_LicenceKey.Size = New System.Drawing.Size(110, 91)
        Me.RBar_LicenceKey.TabIndex = 1
        Me.RBar_LicenceKey.Text = "Licence"
        '
        'Btn_LicenceKeyEntry
        '
        Me.Btn_LicenceKeyEntry.Name = "Btn_LicenceKeyEntry"
        Me.Btn_LicenceKeyEntry.Text = "Enter Licence Key"
        '
        'ItemContainer22
        '
        Me.ItemContainer22.Name = "ItemContainer22"
        Me.ItemContainer22.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_LicenceKeyEntry})
        '
        'RBarClose
        '
        Me.RBarClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBarClose.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_CloseLiceneKey})
        Me.RBarClose.Location = New System.Drawing.Point(253, 0)
        Me.RBarClose.Name = "RBarClose"
        Me.RBarClose.Size = New System.Drawing.Size(110, 91)
        Me.RBarClose.TabIndex = 2
        Me.RBarClose.Text = "Licence Entry"
        Me.RBarClose.Visible = False
        '
        'Btn_CloseLiceneKey
        '
        Me.Btn_CloseLiceneKey.Name = "Btn_CloseLiceneKey"
        Me.Btn_CloseLiceneKey.Text = "Close Licence Entry"
        Me.Btn_CloseLiceneKey.Visible = False
        '
        'RPan_DataTransfer
        '
        Me.RPan_DataTransfer.Controls.Add(Me.RibbonBar2)
        Me.RPan_DataTransfer.Controls.Add(Me.RBar_CreateActions)
        Me.RPan_DataTransfer.Controls.Add(Me.RBar_Loaded)
        Me.RPan_DataTransfer.Controls.Add(Me.RBar_Clear_Memory)
        Me.RPan_DataTransfer.Controls.Add(Me.Rbar_Clear_Plans)
        Me.RPan_DataTransfer.Controls.Add(Me.Rbar_QuickDownload)
        Me.RPan_DataTransfer.Controls.Add(Me.RBar_DFDMemory)
        Me.RPan_DataTransfer.Controls.Add(Me.RBar_File)
        Me.RPan_DataTransfer.Controls.Add(Me.RBar_Files)
        Me.RPan_DataTransfer.Controls.Add(Me.Rbar_Home)
        Me.RPan_DataTransfer.Location = New System.Drawing.Point(0, 56)
        Me.RPan_DataTransfer.Name = "RPan_DataTransfer"
        Me.RPan_DataTransfer.Size = New System.Drawing.Size(1024, 94)
        Me.RPan_DataTransfer.TabIndex = 2
        Me.RPan_DataTransfer.Visible = False
        '
        'Rbar_Home
        '
        Me.Rbar_Home.Dock = System.Windows.Forms.DockStyle.Left
        Me.Rbar_Home.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_Home})
        Me.Rbar_Home.Location = New System.Drawing.Point(3, 0)
        Me.Rbar_Home.Name = "Rbar_Home"
        Me.Rbar_Home.Size = New System.Drawing.Size(60, 91)
        Me.Rbar_Home.TabIndex = 0
        Me.Rbar_Home.Text = "Home"
        '
        'Btn_Home
        '
        Me.Btn_Home.Name = "Btn_Home"
        Me.Btn_Home.Text = "Home"
        '
        'RBar_Files
        '
        Me.RBar_Files.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_Files.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer10})
        Me.RBar_Files.Location = New System.Drawing.Point(63, 0)
        Me.RBar_Files.Name = "RBar_Files"
        Me.RBar_Files.Size = New System.Drawing.Size(110, 91)
        Me.RBar_Files.TabIndex = 1
        Me.RBar_Files.Text = "Inspection Plans"
        '
        'Btn_OpenIPCollection
        '
        Me.Btn_OpenIPCollection.Name = "Btn_OpenIPCollection"
        Me.Btn_OpenIPCollection.Text = "Open Plans"
        '
        'Btn_SaveIPCollection
        '
        Me.Btn_SaveIPCollection.Name = "Btn_SaveIPCollection"
        Me.Btn_SaveIPCollection.Text = "Save Plans"
        '
        'RBtn_FileOpen
        '
        Me.RBtn_FileOpen.Name = "RBtn_FileOpen"
        Me.RBtn_FileOpen.Text = "Open File"
        Me.RBtn_FileOpen.Visible = False
        '
        'RBtn_FileClose
        '
        Me.RBtn_FileClose.Name = "RBtn_FileClose"
        Me.RBtn_FileClose.Text = "Close File"
        Me.RBtn_FileClose.Visible = False
        '
        'ItemContainer10
        '
        Me.ItemContainer10.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer10.Name = "ItemContainer10"
        Me.ItemContainer10.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_OpenIPCollection, Me.Btn_SaveIPCollection, Me.RBtn_FileOpen, Me.RBtn_FileClose})
        '
        'RBar_File
        '
        Me.RBar_File.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_File.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem2, Me.ButtonItem5})
        Me.RBar_File.Location = New System.Drawing.Point(173, 0)
        Me.RBar_File.Name = "RBar_File"
        Me.RBar_File.Size = New System.Drawing.Size(100, 91)
        Me.RBar_File.TabIndex = 2
        Me.RBar_File.Text = "Waveform File"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "Open Waveform File"
        '
        'ButtonItem5
        '
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.Text = "Save to File"
        '
        'RBar_DFDMemory
        '
        Me.RBar_DFDMemory.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_DFDMemory.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer8, Me.ItemContainer17})
        Me.RBar_DFDMemory.Location = New System.Drawing.Point(273, 0)
        Me.RBar_DFDMemory.Name = "RBar_DFDMemory"
        Me.RBar_DFDMemory.Size = New System.Drawing.Size(150, 91)
        Me.RBar_DFDMemory.TabIndex = 3
        Me.RBar_DFDMemory.Text = "Instrument Memory"
        '
        'Btn_DeleteAllAlogs
        '
        Me.Btn_DeleteAllAlogs.Name = "Btn_DeleteAllAlogs"
        Me.Btn_DeleteAllAlogs.Text = "Delete All A-Logs"
        '
        'Btn_DeleteAllPanels
        '
        Me.Btn_DeleteAllPanels.Name = "Btn_DeleteAllPanels"
        Me.Btn_DeleteAllPanels.Text = "Delete All Panels"
        '
        'ItemContainer8
        '
        Me.ItemContainer8.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer8.Name = "ItemContainer8"
        Me.ItemContainer8.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_DeleteAllAlogs, Me.Btn_DeleteAllPanels})
        '
        'Btn_DeleteBScans
        '
        Me.Btn_DeleteBScans.Name = "Btn_DeleteBScans"
        Me.Btn_DeleteBScans.Text = "Delete All B-Scans"
        '
        'Btn_DeleteInspection
        '
        Me.Btn_DeleteInspection.Name = "Btn_DeleteInspection"
        Me.Btn_DeleteInspection.Text = "Delete All Inspection Plans"
        '
        'ItemContainer17
        '
        Me.ItemContainer17.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer17.Name = "ItemContainer17"
        Me.ItemContainer17.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_DeleteBScans, Me.Btn_DeleteInspection})
        '
        'Rbar_QuickDownload
        '
        Me.Rbar_QuickDownload.Dock = System.Windows.Forms.DockStyle.Left
        Me.Rbar_QuickDownload.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_QuickDownload})
        Me.Rbar_QuickDownload.Location = New System.Drawing.Point(423, 0)
        Me.Rbar_QuickDownload.Name = "Rbar_QuickDownload"
        Me.Rbar_QuickDownload.Size = New System.Drawing.Size(100, 91)
        Me.Rbar_QuickDownload.TabIndex = 4
        Me.Rbar_QuickDownload.Text = "Download"
        '
        'Btn_QuickDownload
        '
        Me.Btn_QuickDownload.Name = "Btn_QuickDownload"
        Me.Btn_QuickDownload.Text = "Quick Download"
        '
        'Rbar_Clear_Plans
        '
        Me.Rbar_Clear_Plans.Dock = System.Windows.Forms.DockStyle.Left
        Me.Rbar_Clear_Plans.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer24})
        Me.Rbar_Clear_Plans.Location = New System.Drawing.Point(523, 0)
        Me.Rbar_Clear_Plans.Name = "Rbar_Clear_Plans"
        Me.Rbar_Clear_Plans.Size = New System.Drawing.Size(80, 91)
        Me.Rbar_Clear_Plans.TabIndex = 5
        Me.Rbar_Clear_Plans.Text = "Plans"
        '
        'Btn_Clear_Plans
        '
        Me.Btn_Clear_Plans.Name = "Btn_Clear_Plans"
        Me.Btn_Clear_Plans.Text = "Clear Plans"
        '
        'ItemContainer24
        '
        Me.ItemContainer24.Name = "ItemContainer24"
        Me.ItemContainer24.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_Clear_Plans})
        '
        'RBar_Clear_Memory
        '
        Me.RBar_Clear_Memory.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_Clear_Memory.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer25, Me.ItemContainer26})
        Me.RBar_Clear_Memory.Location = New System.Drawing.Point(603, 0)
        Me.RBar_Clear_Memory.Name = "RBar_Clear_Memory"
        Me.RBar_Clear_Memory.Size = New System.Drawing.Size(150, 91)
        Me.RBar_Clear_Memory.TabIndex = 6
        Me.RBar_Clear_Memory.Text = "PC Memory"
        '
        'Btn_ClearPC_Alogs
        '
        Me.Btn_ClearPC_Alogs.Name = "Btn_ClearPC_Alogs"
        Me.Btn_ClearPC_Alogs.Text = "Clear A-Logs"
        '
        'Btn_Clear_PC_Panels
        '
        Me.Btn_Clear_PC_Panels.Name = "Btn_Clear_PC_Panels"
        Me.Btn_Clear_PC_Panels.Text = "Clear Panels"
        '
        'ItemContainer25
        '
        Me.ItemContainer25.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer25.Name = "ItemContainer25"
        Me.ItemContainer25.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_ClearPC_Alogs, Me.Btn_Clear_PC_Panels})
        '
        'Btn_Clear_PC_BScans
        '
        Me.Btn_Clear_PC_BScans.Name = "Btn_Clear_PC_BScans"
        Me.Btn_Clear_PC_BScans.Text = "Clear B-Scans"
        '
        'ItemContainer26
        '
        Me.ItemContainer26.Name = "ItemContainer26"
        Me.ItemContainer26.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_Clear_PC_BScans})
        '
        'RBar_Loaded
        '
        Me.RBar_Loaded.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_Loaded.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer23})
        Me.RBar_Loaded.Location = New System.Drawing.Point(753, 0)
        Me.RBar_Loaded.Name = "RBar_Loaded"
        Me.RBar_Loaded.Size = New System.Drawing.Size(110, 91)
        Me.RBar_Loaded.TabIndex = 7
        Me.RBar_Loaded.Text = "Loaded Plans"
        '
        'Btn_ClearLoadedPlans
        '
        Me.Btn_ClearLoadedPlans.Name = "Btn_ClearLoadedPlans"
        Me.Btn_ClearLoadedPlans.Text = "Clear Loaded Plans"
        '
        'ItemContainer23
        '
        Me.ItemContainer23.Name = "ItemContainer23"
        Me.ItemContainer23.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_ClearLoadedPlans})
        '
        'RBar_CreateActions
        '
        Me.RBar_CreateActions.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_CreateActions.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer7})
        Me.RBar_CreateActions.Location = New System.Drawing.Point(863, 0)
        Me.RBar_CreateActions.Name = "RBar_CreateActions"
        Me.RBar_CreateActions.Size = New System.Drawing.Size(120, 91)
        Me.RBar_CreateActions.TabIndex = 8
        Me.RBar_CreateActions.Text = "Create"
        '
        'Btn_Generate_IP
        '
        Me.Btn_Generate_IP.Name = "Btn_Generate_IP"
        Me.Btn_Generate_IP.Text = "Create Inspection Plan"
        '
        'ItemContainer7
        '
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_Generate_IP})
        '
        'RibbonBar2
        '
        Me.RibbonBar2.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer19})
        Me.RibbonBar2.Location = New System.Drawing.Point(983, 0)
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Size = New System.Drawing.Size(110, 91)
        Me.RibbonBar2.TabIndex = 9
        Me.RibbonBar2.Text = "Collection"
        '
        'Btn_OpenCollection
        '
        Me.Btn_OpenCollection.Name = "Btn_OpenCollection"
        Me.Btn_OpenCollection.Text = "Open Collection"
        '
        'Btn_Save_Collection
        '
        Me.Btn_Save_Collection.Name = "Btn_Save_Collection"
        Me.Btn_Save_Collection.Text = "Save Collection"
        '
        'ItemContainer19
        '
        Me.ItemContainer19.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer19.Name = "ItemContainer19"
        Me.ItemContainer19.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_OpenCollection, Me.Btn_Save_Collection})
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.Controls.Add(Me.Rbar_OpenOffice)
        Me.RibbonPanel2.Controls.Add(Me.Rbar_QuickPrint)
        Me.RibbonPanel2.Controls.Add(Me.RBar_Export)
        Me.RibbonPanel2.Controls.Add(Me.RBar_AP_File)
        Me.RibbonPanel2.Controls.Add(Me.RBar_AP_Home)
        Me.RibbonPanel2.Location = New System.Drawing.Point(0, 56)
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.Size = New System.Drawing.Size(1024, 94)
        Me.RibbonPanel2.TabIndex = 3
        Me.RibbonPanel2.Visible = False
        '
        'RBar_AP_Home
        '
        Me.RBar_AP_Home.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_AP_Home.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_WaveformHome})
        Me.RBar_AP_Home.Location = New System.Drawing.Point(3, 0)
        Me.RBar_AP_Home.Name = "RBar_AP_Home"
        Me.RBar_AP_Home.Size = New System.Drawing.Size(60, 91)
        Me.RBar_AP_Home.TabIndex = 0
        Me.RBar_AP_Home.Text = "Home"
        '
        'Btn_WaveformHome
        '
        Me.Btn_WaveformHome.Name = "Btn_WaveformHome"
        Me.Btn_WaveformHome.Text = "Home"
        '
        'RBar_AP_File
        '
        Me.RBar_AP_File.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_AP_File.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_FileOpen, Me.Btn_FileSave, Me.Cmb_ViewMode})
        Me.RBar_AP_File.Location = New System.Drawing.Point(63, 0)
        Me.RBar_AP_File.Name = "RBar_AP_File"
        Me.RBar_AP_File.Size = New System.Drawing.Size(210, 91)
        Me.RBar_AP_File.TabIndex = 1
        Me.RBar_AP_File.Text = "File"
        '
        'Btn_FileOpen
        '
        Me.Btn_FileOpen.Name = "Btn_FileOpen"
        Me.Btn_FileOpen.Text = "Open File"
        '
        'Btn_FileSave
        '
        Me.Btn_FileSave.Name = "Btn_FileSave"
        Me.Btn_FileSave.Text = "Save File"
        '
        'Cmb_ViewMode
        '
        Me.Cmb_ViewMode.ComboWidth = 110
        Me.Cmb_ViewMode.DropDownHeight = 106
        Me.Cmb_ViewMode.Items.AddRange(New Object() {Me.CmbItem_Super, Me.CmbItem_Quad, Me.Cmb_ItemActiveView})
        Me.Cmb_ViewMode.Name = "Cmb_ViewMode"
        Me.Cmb_ViewMode.Tooltip = "View mode of the waveform screen"
        '
        'RBar_Export
        '
        Me.RBar_Export.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_Export.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer5, Me.ItemContainer6, Me.ItemContainer4})
        Me.RBar_Export.Location = New System.Drawing.Point(153, 0)
        Me.RBar_Export.Name = "RBar_Export"
        Me.RBar_Export.Size = New System.Drawing.Size(260, 91)
        Me.RBar_Export.TabIndex = 2
        Me.RBar_Export.Text = "Word Report"
        '
        'Btn_CreateDocument
        '
        Me.Btn_CreateDocument.Name = "Btn_CreateDocument"
        Me.Btn_CreateDocument.Text = "Create Document"
        '
        'Btn_ExportDocument
        '
        Me.Btn_ExportDocument.Name = "Btn_ExportDocument"
        Me.Btn_ExportDocument.Text = "Export Waveform"
        '
        'ItemContainer5
        '
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_CreateDocument, Me.Btn_ExportDocument})
        '
        'RBtn_ViewDoc
        '
        Me.RBtn_ViewDoc.Name = "RBtn_ViewDoc"
        Me.RBtn_ViewDoc.Text = "View Document"
        '
        'Btn_CloseDocument
        '
        Me.Btn_CloseDocument.Name = "Btn_CloseDocument"
        Me.Btn_CloseDocument.Text = "Save and Close Document"
        '
        'ItemContainer6
        '
        Me.ItemContainer6.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RBtn_ViewDoc, Me.Btn_CloseDocument})
        '
        'RBtn_Options
        '
        Me.RBtn_Options.Name = "RBtn_Options"
        Me.RBtn_Options.Text = "Word Options"
        '
        'ItemContainer4
        '
        Me.ItemContainer4.Name = "ItemContainer4"
        Me.ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RBtn_Options})
        '
        'Rbar_QuickPrint
        '
        Me.Rbar_QuickPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.Rbar_QuickPrint.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_QuickPrint, Me.Btn_QuickWeb})
        Me.Rbar_QuickPrint.Location = New System.Drawing.Point(413, 0)
        Me.Rbar_QuickPrint.Name = "Rbar_QuickPrint"
        Me.Rbar_QuickPrint.Size = New System.Drawing.Size(110, 91)
        Me.Rbar_QuickPrint.TabIndex = 3
        Me.Rbar_QuickPrint.Text = "Quick Print"
        '
        'Btn_QuickPrint
        '
        Me.Btn_QuickPrint.Name = "Btn_QuickPrint"
        Me.Btn_QuickPrint.Text = "Quick Print"
        '
        'Btn_QuickWeb
        '
        Me.Btn_QuickWeb.Name = "Btn_QuickWeb"
        Me.Btn_QuickWeb.Text = "Web Page Preview"
        '
        'Rbar_OpenOffice
        '
        Me.Rbar_OpenOffice.Dock = System.Windows.Forms.DockStyle.Left
        Me.Rbar_OpenOffice.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer11, Me.ItemContainer12, Me.ItemContainer13})
        Me.Rbar_OpenOffice.Location = New System.Drawing.Point(523, 0)
        Me.Rbar_OpenOffice.Name = "Rbar_OpenOffice"
        Me.Rbar_OpenOffice.Size = New System.Drawing.Size(220, 91)
        Me.Rbar_OpenOffice.TabIndex = 4
        Me.Rbar_OpenOffice.Text = "OpenOffice"
        '
        'Btn_OO_ExportData
        '
        Me.Btn_OO_ExportData.Name = "Btn_OO_ExportData"
        Me.Btn_OO_ExportData.Text = "Export Data"
        '
        'ItemContainer11
        '
        Me.ItemContainer11.Name = "ItemContainer11"
        Me.ItemContainer11.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_OO_ExportData})
        '
        'Btn_ViewDoc
        '
        Me.Btn_ViewDoc.Name = "Btn_ViewDoc"
        Me.Btn_ViewDoc.Text = "View Document"
        '
        'Btn_OO_CloseDoc
        '
        Me.Btn_OO_CloseDoc.Name = "Btn_OO_CloseDoc"
        Me.Btn_OO_CloseDoc.Text = "Close Document"
        '
        'ItemContainer12
        '
        Me.ItemContainer12.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer12.Name = "ItemContainer12"
        Me.ItemContainer12.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_ViewDoc, Me.Btn_OO_CloseDoc})
        '
        'Btn_OO_Options
        '
        Me.Btn_OO_Options.Name = "Btn_OO_Options"
        Me.Btn_OO_Options.Text = "Options"
        '
        'ItemContainer13
        '
        Me.ItemContainer13.Name = "ItemContainer13"
        Me.ItemContainer13.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_OO_Options})
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.Controls.Add(Me.Rbar_Thick_Data)
        Me.RibbonPanel3.Controls.Add(Me.Rbar_Thick_Modes)
        Me.RibbonPanel3.Controls.Add(Me.RibbonBar6)
        Me.RibbonPanel3.Location = New System.Drawing.Point(0, 56)
        Me.RibbonPanel3.Name = "RibbonPanel3"
        Me.RibbonPanel3.Size = New System.Drawing.Size(1024, 94)
        Me.RibbonPanel3.TabIndex = 4
        Me.RibbonPanel3.Visible = False
        '
        'RibbonBar6
        '
        Me.RibbonBar6.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar6.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_ThickHome})
        Me.RibbonBar6.Location = New System.Drawing.Point(3, 0)
        Me.RibbonBar6.Name = "RibbonBar6"
        Me.RibbonBar6.Size = New System.Drawing.Size(60, 91)
        Me.RibbonBar6.TabIndex = 0
        Me.RibbonBar6.Text = "Home"
        '
        'Btn_ThickHome
        '
        Me.Btn_ThickHome.Name = "Btn_ThickHome"
        Me.Btn_ThickHome.Text = "Home"
        '
        'Rbar_Thick_Modes
        '
        Me.Rbar_Thick_Modes.Dock = System.Windows.Forms.DockStyle.Left
        Me.Rbar_Thick_Modes.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer20})
        Me.Rbar_Thick_Modes.Location = New System.Drawing.Point(63, 0)
        Me.Rbar_Thick_Modes.Name = "Rbar_Thick_Modes"
        Me.Rbar_Thick_Modes.Size = New System.Drawing.Size(130, 91)
        Me.Rbar_Thick_Modes.TabIndex = 1
        Me.Rbar_Thick_Modes.Text = "Import / Export"
        '
        'Btn_ImportLansara
        '
        Me.Btn_ImportLansara.Name = "Btn_ImportLansara"
        Me.Btn_ImportLansara.Text = "Import Readings"
        '
        'Btn_SaveExcel
        '
        Me.Btn_SaveExcel.Name = "Btn_SaveExcel"
        Me.Btn_SaveExcel.Text = "Save to Excel"
        '
        'ItemContainer20
        '
        Me.ItemContainer20.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer20.Name = "ItemContainer20"
        Me.ItemContainer20.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_ImportLansara, Me.Btn_SaveExcel})
        '
        'Rbar_Thick_Data
        '
        Me.Rbar_Thick_Data.Dock = System.Windows.Forms.DockStyle.Left
        Me.Rbar_Thick_Data.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer21})
        Me.Rbar_Thick_Data.Location = New System.Drawing.Point(193, 0)
        Me.Rbar_Thick_Data.Name = "Rbar_Thick_Data"
        Me.Rbar_Thick_Data.Size = New System.Drawing.Size(130, 91)
        Me.Rbar_Thick_Data.TabIndex = 2
        Me.Rbar_Thick_Data.Text = "Inspection Plan"
        '
        'Btn_Think_importIP
        '
        Me.Btn_Think_importIP.Name = "Btn_Think_importIP"
        Me.Btn_Think_importIP.Text = "Import Inspection Plan"
        '
        'ItemContainer21
        '
        Me.ItemContainer21.Name = "ItemContainer21"
        Me.ItemContainer21.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_Think_importIP})
        '
        'Rbar_Thickness
        '
        Me.Rbar_Thickness.Controls.Add(Me.RibbonBar1)
        Me.Rbar_Thickness.Location = New System.Drawing.Point(0, 56)
        Me.Rbar_Thickness.Name = "Rbar_Thickness"
        Me.Rbar_Thickness.Size = New System.Drawing.Size(1024, 94)
        Me.Rbar_Thickness.TabIndex = 5
        Me.Rbar_Thickness.Visible = False
        '
        'RibbonBar1
        '
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_InspectPlanHome, Me.ButtonItem1})
        Me.RibbonBar1.Location = New System.Drawing.Point(3, 0)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(110, 91)
        Me.RibbonBar1.TabIndex = 0
        Me.RibbonBar1.Text = "Home"
        '
        'Btn_InspectPlanHome
        '
        Me.Btn_InspectPlanHome.Name = "Btn_InspectPlanHome"
        Me.Btn_InspectPlanHome.Text = "Home"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "Inspection Plans"
        '
        'RibbonPanel4
        '
        Me.RibbonPanel4.Controls.Add(Me.RBar_DataView)
        Me.RibbonPanel4.Controls.Add(Me.RBar_ViewType)
        Me.RibbonPanel4.Controls.Add(Me.Rbar_ExportData)
        Me.RibbonPanel4.Controls.Add(Me.RBar_Valid_Plans)
        Me.RibbonPanel4.Controls.Add(Me.RBar_DA_File)
        Me.RibbonPanel4.Controls.Add(Me.Rbar_InspectViewHome)
        Me.RibbonPanel4.Location = New System.Drawing.Point(0, 56)
        Me.RibbonPanel4.Name = "RibbonPanel4"
        Me.RibbonPanel4.Size = New System.Drawing.Size(1024, 94)
        Me.RibbonPanel4.TabIndex = 6
        Me.RibbonPanel4.Visible = False
        '
        'Rbar_InspectViewHome
        '
        Me.Rbar_InspectViewHome.Dock = System.Windows.Forms.DockStyle.Left
        Me.Rbar_InspectViewHome.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_InspectViewHome, Me.Btn_InspectHome})
        Me.Rbar_InspectViewHome.Location = New System.Drawing.Point(3, 0)
        Me.Rbar_InspectViewHome.Name = "Rbar_InspectViewHome"
        Me.Rbar_InspectViewHome.Size = New System.Drawing.Size(110, 91)
        Me.Rbar_InspectViewHome.TabIndex = 0
        Me.Rbar_InspectViewHome.Text = "Home"
        '
        'Btn_InspectViewHome
        '
        Me.Btn_InspectViewHome.Name = "Btn_InspectViewHome"
        Me.Btn_InspectViewHome.Text = "Home"
        '
        'Btn_InspectHome
        '
        Me.Btn_InspectHome.Name = "Btn_InspectHome"
        Me.Btn_InspectHome.Text = "Home Page"
        '
        'RBar_DA_File
        '
        Me.RBar_DA_File.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_DA_File.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_OpenIP, Me.Btn_SaveFile, Me.Btn_SaveInspectionPlan2, Me.Btn_SaveExcelFile, Me.Btn_SaveFile_IPOnly})
        Me.RBar_DA_File.Location = New System.Drawing.Point(113, 0)
        Me.RBar_DA_File.Name = "RBar_DA_File"
        Me.RBar_DA_File.Size = New System.Drawing.Size(220, 91)
        Me.RBar_DA_File.TabIndex = 1
        Me.RBar_DA_File.Text = "File"
        '
        'Btn_OpenIP
        '
        Me.Btn_OpenIP.Name = "Btn_OpenIP"
        Me.Btn_OpenIP.Text = "Open Plan File"
        '
        'Btn_SaveFile
        '
        Me.Btn_SaveFile.Name = "Btn_SaveFile"
        Me.Btn_SaveFile.Text = "Save Plan File"
        '
        'Btn_SaveInspectionPlan2
        '
        Me.Btn_SaveInspectionPlan2.Name = "Btn_SaveInspectionPlan2"
        Me.Btn_SaveInspectionPlan2.Text = "Save Plan"
        '
        'Btn_SaveExcelFile
        '
        Me.Btn_SaveExcelFile.Name = "Btn_SaveExcelFile"
        Me.Btn_SaveExcelFile.Text = "Save Workbook"
        '
        'Btn_SaveFile_IPOnly
        '
        Me.Btn_SaveFile_IPOnly.Name = "Btn_SaveFile_IPOnly"
        Me.Btn_SaveFile_IPOnly.Text = "Save Plan File"
        Me.Btn_SaveFile_IPOnly.Visible = False
        '
        'RBar_Valid_Plans
        '
        Me.RBar_Valid_Plans.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_Valid_Plans.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Cmb_InspectionPlans, Me.Btn_Display})
        Me.RBar_Valid_Plans.Location = New System.Drawing.Point(333, 0)
        Me.RBar_Valid_Plans.Name = "RBar_Valid_Plans"
        Me.RBar_Valid_Plans.Size = New System.Drawing.Size(180, 91)
        Me.RBar_Valid_Plans.TabIndex = 2
        Me.RBar_Valid_Plans.Text = "Inspection Plans"
        '
        'Cmb_InspectionPlans
        '
        Me.Cmb_InspectionPlans.ComboWidth = 120
        Me.Cmb_InspectionPlans.DropDownHeight = 160
        Me.Cmb_InspectionPlans.Name = "Cmb_InspectionPlans"
        Me.Cmb_InspectionPlans.Tooltip = "Inspection plans loaded in the program"
        '
        'Btn_Display
        '
        Me.Btn_Display.Name = "Btn_Display"
        Me.Btn_Display.Text = "Display Plan"
        '
        'Rbar_ExportData
        '
        Me.Rbar_ExportData.Dock = System.Windows.Forms.DockStyle.Left
        Me.Rbar_ExportData.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer9})
        Me.Rbar_ExportData.Location = New System.Drawing.Point(513, 0)
        Me.Rbar_ExportData.Name = "Rbar_ExportData"
        Me.Rbar_ExportData.Size = New System.Drawing.Size(150, 91)
        Me.Rbar_ExportData.TabIndex = 3
        Me.Rbar_ExportData.Text = "Workbook"
        '
        'Btn_ExportData
        '
        Me.Btn_ExportData.Name = "Btn_ExportData"
        Me.Btn_ExportData.Text = "Merge into Workbook"
        '
        'Btn_SaveIP
        '
        Me.Btn_SaveIP.Name = "Btn_SaveIP"
        Me.Btn_SaveIP.Text = "Build Plan Workbook"
        '
        'ItemContainer9
        '
        Me.ItemContainer9.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer9.Name = "ItemContainer9"
        Me.ItemContainer9.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_ExportData, Me.Btn_SaveIP})
        '
        'RBar_ViewType
        '
        Me.RBar_ViewType.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_ViewType.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer18})
        Me.RBar_ViewType.Location = New System.Drawing.Point(663, 0)
        Me.RBar_ViewType.Name = "RBar_ViewType"
        Me.RBar_ViewType.Size = New System.Drawing.Size(100, 91)
        Me.RBar_ViewType.TabIndex = 4
        Me.RBar_ViewType.Text = "Colour Mode"
        '
        'Btn_ScanView
        '
        Me.Btn_ScanView.Name = "Btn_ScanView"
        Me.Btn_ScanView.Text = "Scan"
        '
        'Btn_MinMaxView
        '
        Me.Btn_MinMaxView.Name = "Btn_MinMaxView"
        Me.Btn_MinMaxView.Text = "Min / Max"
        '
        'Btn_RangeView
        '
        Me.Btn_RangeView.Name = "Btn_RangeView"
        Me.Btn_RangeView.Text = "Range"
        '
        'ItemContainer18
        '
        Me.ItemContainer18.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer18.Name = "ItemContainer18"
        Me.ItemContainer18.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_ScanView, Me.Btn_MinMaxView, Me.Btn_RangeView})
        '
        'RBar_DataView
        '
        Me.RBar_DataView.Dock = System.Windows.Forms.DockStyle.Left
        Me.RBar_DataView.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_DataView, Me.Btn_PlanView, Me.Btn_BLNView})
        Me.RBar_DataView.Location = New System.Drawing.Point(763, 0)
        Me.RBar_DataView.Name = "RBar_DataView"
        Me.RBar_DataView.Size = New System.Drawing.Size(200, 91)
        Me.RBar_DataView.TabIndex = 5
        Me.RBar_DataView.Text = "View"
        '
        'Btn_DataView
        '
        Me.Btn_DataView.AutoCheckOnClick = True
        Me.Btn_DataView.Name = "Btn_DataView"
        Me.Btn_DataView.Text = "Reading View"
        '
        'Btn_PlanView
        '
        Me.Btn_PlanView.AutoCheckOnClick = True
        Me.Btn_PlanView.Name = "Btn_PlanView"
        Me.Btn_PlanView.Text = "Plan Workbook"
        '
        'Btn_BLNView
        '
        Me.Btn_BLNView.AutoCheckOnClick = True
        Me.Btn_BLNView.Name = "Btn_BLNView"
        Me.Btn_BLNView.Text = "Block Location Table"
        '
        'RibbonPanel5
        '
        Me.RibbonPanel5.Controls.Add(Me.RibbonBar8)
        Me.RibbonPanel5.Location = New System.Drawing.Point(0, 56)
        Me.RibbonPanel5.Name = "RibbonPanel5"
        Me.RibbonPanel5.Size = New System.Drawing.Size(1024, 94)
        Me.RibbonPanel5.TabIndex = 7
        Me.RibbonPanel5.Visible = False
        '
        'RibbonBar8
        '
        Me.RibbonBar8.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar8.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_Upgrade_Home})
        Me.RibbonBar8.Location = New System.Drawing.Point(3, 0)
        Me.RibbonBar8.Name = "RibbonBar8"
        Me.RibbonBar8.Size = New System.Drawing.Size(60, 91)
        Me.RibbonBar8.TabIndex = 0
        Me.RibbonBar8.Text = "Home"
        '
        'Btn_Upgrade_Home
        '
        Me.Btn_Upgrade_Home.Name = "Btn_Upgrade_Home"
        Me.Btn_Upgrade_Home.Text = "Home"
        '
        'Office2007StartButton1
        '
        Me.Office2007StartButton1.Name = "Office2007StartButton1"
        Me.Office2007StartButton1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Btn_Help, Me.Btn_Aboutme, Me.Btn_KeepTrace, Me.Btn_Exit})
        Me.Office2007StartButton1.Text = "Menu"
        '
        'Btn_Help
        '
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Text = "Help"
        '
        'Btn_Aboutme
        '
        Me.Btn_Aboutme.Name = "Btn_Aboutme"
        Me.Btn_Aboutme.Text = "About"
        '
        'Btn_KeepTrace
        '
        Me.Btn_KeepTrace.Name = "Btn_KeepTrace"
        Me.Btn_KeepTrace.Text = "Keep Serial Trace"
        '
        'Btn_Exit
        '
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.Text = "Exit"
        '
        'ItemContainer1
        '
        Me.ItemContainer1.Name = "ItemContainer1"
        '
        'ItemContainer2
        '
        Me.ItemContainer2.Name = "ItemContainer2"
        '
        'ItemContainer3
        '
        Me.ItemContainer3.Name = "ItemContainer3"
        '
        'RTab_Settings
        '
        Me.RTab_Settings.Name = "RTab_Settings"
        Me.RTab_Settings.Panel = Me.RibbonPanel1
        Me.RTab_Settings.Text = "Settings"
        '
        'Rtab_Transfer
        '
        Me.Rtab_Transfer.Name = "Rtab_Transfer"
        Me.Rtab_Transfer.Panel = Me.RPan_DataTransfer
        Me.Rtab_Transfer.Text = "Transfer"
        Me.Rtab_Transfer.Visible = False
        '
        'RTab_Waveforms
        '
        Me.RTab_Waveforms.Name = "RTab_Waveforms"
        Me.RTab_Waveforms.Panel = Me.RibbonPanel2
        Me.RTab_Waveforms.Text = "Waveforms"
        Me.RTab_Waveforms.Visible = False
        '
        'RTab_Thickness
        '
        Me.RTab_Thickness.Name = "RTab_Thickness"
        Me.RTab_Thickness.Panel = Me.RibbonPanel3
        Me.RTab_Thickness.Text = "Thickness"
        Me.RTab_Thickness.Visible = False
        '
        'RTab_AdvThickness
        '
        Me.RTab_AdvThickness.Name = "RTab_AdvThickness"
        Me.RTab_AdvThickness.Panel = Me.Rbar_Thickness
        Me.RTab_AdvThickness.Text = "Advanced Thickness"
        Me.RTab_AdvThickness.Visible = False
        '
        'RTab_InspectionPView
        '
        Me.RTab_InspectionPView.Name = "RTab_InspectionPView"
        Me.RTab_InspectionPView.Panel = Me.RibbonPanel4
        Me.RTab_InspectionPView.Text = "Inspection Plans"
        Me.RTab_InspectionPView.Visible = False
        '
        'RTab_Upgrades
        '
        Me.RTab_Upgrades.Name = "RTab_Upgrades"
        Me.RTab_Upgrades.Panel = Me.RibbonPanel5
        Me.RTab_Upgrades.Text = "Upgrades"
        Me.RTab_Upgrades.Visible = False
        '
        'CmbItem_Super
        '
        Me.CmbItem_Super.Text = "Superimposed"
        '
        'CmbItem_Quad
        '
        Me.CmbItem_Quad.Text = "Quad View"
        '
        'Cmb_ItemActiveView
        '
        Me.Cmb_ItemActiveView.Text = "Active View"
        '
        'Pnl_SDLiteMainControl
        '
        Me.Pnl_SDLiteMainControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pnl_SDLiteMainControl.Location = New System.Drawing.Point(0, 150)
        Me.Pnl_SDLiteMainControl.Name = "Pnl_SDLiteMainControl"
        Me.Pnl_SDLiteMainControl.Size = New System.Drawing.Size(1024, 570)
        Me.Pnl_SDLiteMainControl.TabIndex = 1
        '
        'LanguageChangeText
        '
        Me.LanguageChangeText.AutoSize = True
        Me.LanguageChangeText.Location = New System.Drawing.Point(12, 160)
        Me.LanguageChangeText.Name = "LanguageChangeText"
        Me.LanguageChangeText.Size = New System.Drawing.Size(229, 13)
        Me.LanguageChangeText.TabIndex = 2
        Me.LanguageChangeText.Text = "The new language is used from the next start."
        Me.LanguageChangeText.Visible = False
        '
        'Ctx_MenuTheme
        '
        Me.Ctx_MenuTheme.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Ctxm_Blue, Me.Ctxm_Black, Me.Ctxm_Silver, Me.Ctxm_VistaGlass})
        Me.Ctx_MenuTheme.Name = "Ctx_MenuTheme"
        Me.Ctx_MenuTheme.Size = New System.Drawing.Size(135, 92)
        '
        'Ctxm_Blue
        '
        Me.Ctxm_Blue.Name = "Ctxm_Blue"
        Me.Ctxm_Blue.Size = New System.Drawing.Size(134, 22)
        Me.Ctxm_Blue.Text = "Blue"
        '
        'Ctxm_Black
        '
        Me.Ctxm_Black.Name = "Ctxm_Black"
        Me.Ctxm_Black.Size = New System.Drawing.Size(134, 22)
        Me.Ctxm_Black.Text = "Black"
        '
        'Ctxm_Silver
        '
        Me.Ctxm_Silver.Name = "Ctxm_Silver"
        Me.Ctxm_Silver.Size = New System.Drawing.Size(134, 22)
        Me.Ctxm_Silver.Text = "Silver"
        '
        'Ctxm_VistaGlass
        '
        Me.Ctxm_VistaGlass.Name = "Ctxm_VistaGlass"
        Me.Ctxm_VistaGlass.Size = New System.Drawing.Size(134, 22)
        Me.Ctxm_VistaGlass.Text = "Vista Glass"
        '
        'FDlg_SaveFile
        '
        Me.FDlg_SaveFile.Filter = "DFD Files (*.dfd)|*.dfd|DFL Files (*.dfl)|*.dfl|All Files (*.*)|*.*"
        Me.FDlg_SaveFile.Title = "Save Waveform File"
        '
        'FDlg_OpenFile
        '
        Me.FDlg_OpenFile.Filter = "DFD Files (*.dfd)|*.dfd|DFL Files (*.dfl)|*.dfl|All Files (*.*)|*.*"
        Me.FDlg_OpenFile.Title = "Open Waveform File"
        '
        'Frm_MainContainer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 720)
        Me.Controls.Add(Me.LanguageChangeText)
        Me.Controls.Add(Me.Pnl_SDLiteMainControl)
        Me.Controls.Add(Me.Rib_Menu)
        Me.Name = "Frm_MainContainer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ultrasonic Data Link"
        Me.Rib_Menu.ResumeLayout(False)
        Me.RibbonPanel1.ResumeLayout(False)
        Me.RPan_DataTransfer.ResumeLayout(False)
        Me.RibbonPanel2.ResumeLayout(False)
        Me.RibbonPanel3.ResumeLayout(False)
        Me.Rbar_Thickness.ResumeLayout(False)
        Me.RibbonPanel4.ResumeLayout(False)
        Me.RibbonPanel5.ResumeLayout(False)
        Me.Ctx_MenuTheme.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
