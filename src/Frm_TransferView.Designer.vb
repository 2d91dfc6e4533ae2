<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_TransferView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_TransferView))
        Me.ImL_LargeIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ImL_Icons = New System.Windows.Forms.ImageList(Me.components)
        Me.cmb_ViewType = New System.Windows.Forms.ComboBox()
        Me.Btn_DFD_PC_Selected = New System.Windows.Forms.Button()
        Me.Btn_DFD_PC_All = New System.Windows.Forms.Button()
        Me.Btn_PC_DFD_Selected = New System.Windows.Forms.Button()
        Me.Btn_PC_DFD_All = New System.Windows.Forms.Button()
        Me.Ctm_ViewStyle = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Ctm_LargeIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ctm_SmallIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ctn_Details = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ctn_Lists = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ctn_Titles = New System.Windows.Forms.ToolStripMenuItem()
        Me.Pnl_Background = New DevComponents.DotNetBar.PanelEx()
        Me.Btn_BScan = New DevComponents.DotNetBar.ButtonX()
        Me.Btn_Panels = New DevComponents.DotNetBar.ButtonX()
        Me.Btn_Alogs = New DevComponents.DotNetBar.ButtonX()
        Me.Pnl_Progress = New DevComponents.DotNetBar.PanelEx()
        Me.Btn_DownloadCancel = New DevComponents.DotNetBar.ButtonX()
        Me.Pbar_Download = New System.Windows.Forms.ProgressBar()
        Me.Lbl_ProgressMessage = New DevComponents.DotNetBar.LabelX()
        Me.Chk_ShowPCPreview = New System.Windows.Forms.CheckBox()
        Me.Chk_ShowDFDPreview = New System.Windows.Forms.CheckBox()
        Me.Grp_DFD = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.LstView_DFDMem = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupPanel2 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.Lbl_FileStore = New DevComponents.DotNetBar.LabelX()
        Me.Cmb_FileIndex = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.CmbItem1 = New DevComponents.Editors.ComboItem()
        Me.CmbItem2 = New DevComponents.Editors.ComboItem()
        Me.LstView_PCMem = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.STT_Image = New DevComponents.DotNetBar.SuperTooltip()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Dlg_SaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.Dlg_OpenDataFile = New System.Windows.Forms.OpenFileDialog()
        Me.Ctm_ViewStyle.SuspendLayout()
        Me.Pnl_Background.SuspendLayout()
        Me.Pnl_Progress.SuspendLayout()
        Me.Grp_DFD.SuspendLayout()
        Me.GroupPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImL_LargeIcons
        '
        Me.ImL_LargeIcons.ImageStream = CType(resources.GetObject("ImL_LargeIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImL_LargeIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImL_LargeIcons.Images.SetKeyName(0, "EmptyPanel_48.png")
        Me.ImL_LargeIcons.Images.SetKeyName(1, "Loaded_Panel_48.png")
        Me.ImL_LargeIcons.Images.SetKeyName(2, "ALOG_Empty_48.png")
        Me.ImL_LargeIcons.Images.SetKeyName(3, "Alog_loaded_48.png")
        Me.ImL_LargeIcons.Images.SetKeyName(4, "BScan_Empty.ico")
        Me.ImL_LargeIcons.Images.SetKeyName(5, "BScan_Loaded.ico")
        Me.ImL_LargeIcons.Images.SetKeyName(6, "Lansara Excel Empty.ico")
        Me.ImL_LargeIcons.Images.SetKeyName(7, "Lansara Excel.ico")
        Me.ImL_LargeIcons.Images.SetKeyName(8, "Invalid_Alog.ico")
        Me.ImL_LargeIcons.Images.SetKeyName(9, "Lansara PC Plan.ico")
        Me.ImL_LargeIcons.Images.SetKeyName(10, "column_preferences_Opec.ico")
        Me.ImL_LargeIcons.Images.SetKeyName(11, "Alog_loaded_Opac.ico")
        Me.ImL_LargeIcons.Images.SetKeyName(12, "BScan_Loaded_Opec.ico")
        '
        'ImL_Icons
        '
        Me.ImL_Icons.ImageStream = CType(resources.GetObject("ImL_Icons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImL_Icons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImL_Icons.Images.SetKeyName(0, "EmptyPanel.ico")
        Me.ImL_Icons.Images.SetKeyName(1, "column_preferences.ico")
        Me.ImL_Icons.Images.SetKeyName(2, "ALOG_Empty.ico")
        Me.ImL_Icons.Images.SetKeyName(3, "Alog_loaded.ico")
        Me.ImL_Icons.Images.SetKeyName(4, "BScan_Empty.ico")
        Me.ImL_Icons.Images.SetKeyName(5, "BScan_Loaded.ico")
        Me.ImL_Icons.Images.SetKeyName(6, "Lansara Excel Empty.ico")
        Me.ImL_Icons.Images.SetKeyName(7, "Lansara Excel.ico")
        Me.ImL_Icons.Images.SetKeyName(8, "Invalid_Alog.ico")
        Me.ImL_Icons.Images.SetKeyName(9, "Lansara PC Plan.ico")
        Me.ImL_Icons.Images.SetKeyName(10, "BScan_Loaded_Opec.ico")
        Me.ImL_Icons.Images.SetKeyName(11, "Alog_loaded_Opac.ico")
        Me.ImL_Icons.Images.SetKeyName(12, "column_preferences_Opec.ico")
        Me.ImL_Icons.Images.SetKeyName(13, "Panel_Invalid.ico")
        '
        'cmb_ViewType
        '
        Me.cmb_ViewType.FormattingEnabled = True
        Me.cmb_ViewType.Items.AddRange(New Object() {resources.GetString("cmb_ViewType.Items"), resources.GetString("cmb_ViewType.Items1"), resources.GetString("cmb_ViewType.Items2")})
        resources.ApplyResources(Me.cmb_ViewType, "cmb_ViewType")
        Me.cmb_ViewType.Name = "cmb_ViewType"
        '
        'Btn_DFD_PC_Selected
        '
        resources.ApplyResources(Me.Btn_DFD_PC_Selected, "Btn_DFD_PC_Selected")
        Me.Btn_DFD_PC_Selected.Name = "Btn_DFD_PC_Selected"
        Me.Btn_DFD_PC_Selected.UseVisualStyleBackColor = True
        '
        'Btn_DFD_PC_All
        '
        resources.ApplyResources(Me.Btn_DFD_PC_All, "Btn_DFD_PC_All")
        Me.Btn_DFD_PC_All.Name = "Btn_DFD_PC_All"
        Me.Btn_DFD_PC_All.UseVisualStyleBackColor = True
        '
        'Btn_PC_DFD_Selected
        '
        resources.ApplyResources(Me.Btn_PC_DFD_Selected, "Btn_PC_DFD_Selected")
        Me.Btn_PC_DFD_Selected.Name = "Btn_PC_DFD_Selected"
        Me.Btn_PC_DFD_Selected.UseVisualStyleBackColor = True
        '
        'Btn_PC_DFD_All
        '
        resources.ApplyResources(Me.Btn_PC_DFD_All, "Btn_PC_DFD_All")
        Me.Btn_PC_DFD_All.Name = "Btn_PC_DFD_All"
        Me.Btn_PC_DFD_All.UseVisualStyleBackColor = True
        '
        'Ctm_ViewStyle
        '
        Me.Ctm_ViewStyle.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Ctm_LargeIcons, Me.Ctm_SmallIcons, Me.Ctn_Details, Me.Ctn_Lists, Me.Ctn_Titles})
        Me.Ctm_ViewStyle.Name = "Ctm_ViewStyle"
        resources.ApplyResources(Me.Ctm_ViewStyle, "Ctm_ViewStyle")
        '
        'Ctm_LargeIcons
        '
        Me.Ctm_LargeIcons.Name = "Ctm_LargeIcons"
        resources.ApplyResources(Me.Ctm_LargeIcons, "Ctm_LargeIcons")
        '
        'Ctm_SmallIcons
        '
        Me.Ctm_SmallIcons.Name = "Ctm_SmallIcons"
        resources.ApplyResources(Me.Ctm_SmallIcons, "Ctm_SmallIcons")
        '
        'Ctn_Details
        '
        Me.Ctn_Details.Name = "Ctn_Details"
        resources.ApplyResources(Me.Ctn_Details, "Ctn_Details")
        '
        'Ctn_Lists
        '
        Me.Ctn_Lists.Name = "Ctn_Lists"
        resources.ApplyResources(Me.Ctn_Lists, "Ctn_Lists")
        '
        'Ctn_Titles
        '
        Me.Ctn_Titles.Name = "Ctn_Titles"
        resources.ApplyResources(Me.Ctn_Titles, "Ctn_Titles")
        '
        'Pnl_Background
        '
        Me.Pnl_Background.CanvasColor = System.Drawing.SystemColors.Control
        Me.Pnl_Background.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Pnl_Background.Controls.Add(Me.Btn_BScan)
        Me.Pnl_Background.Controls.Add(Me.Btn_Panels)
        Me.Pnl_Background.Controls.Add(Me.Btn_Alogs)
        Me.Pnl_Background.Controls.Add(Me.Pnl_Progress)
        Me.Pnl_Background.Controls.Add(Me.Chk_ShowPCPreview)
        Me.Pnl_Background.Controls.Add(Me.Chk_ShowDFDPreview)
        Me.Pnl_Background.Controls.Add(Me.Grp_DFD)
        Me.Pnl_Background.Controls.Add(Me.GroupPanel2)
        Me.Pnl_Background.Controls.Add(Me.cmb_ViewType)
        resources.ApplyResources(Me.Pnl_Background, "Pnl_Background")
        Me.Pnl_Background.Name = "Pnl_Background"
        Me.Pnl_Background.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Pnl_Background.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Pnl_Background.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Pnl_Background.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Pnl_Background.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Pnl_Background.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Pnl_Background.Style.GradientAngle = 90
        '
        'Btn_BScan
        '
        Me.Btn_BScan.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_BScan.AutoCheckOnClick = True
        Me.Btn_BScan.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.Btn_BScan.Image = CType(resources.GetObject("Btn_BScan.Image"), System.Drawing.Image)
        Me.Btn_BScan.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        resources.ApplyResources(Me.Btn_BScan, "Btn_BScan")
        Me.Btn_BScan.Name = "Btn_BScan"
        '
        'Btn_Panels
        '
        Me.Btn_Panels.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_Panels.AutoCheckOnClick = True
        Me.Btn_Panels.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.Btn_Panels.Image = CType(resources.GetObject("Btn_Panels.Image"), System.Drawing.Image)
        Me.Btn_Panels.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        resources.ApplyResources(Me.Btn_Panels, "Btn_Panels")
        Me.Btn_Panels.Name = "Btn_Panels"
        '
        'Btn_Alogs
        '
        Me.Btn_Alogs.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_Alogs.AutoCheckOnClick = True
        Me.Btn_Alogs.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.Btn_Alogs.Image = CType(resources.GetObject("Btn_Alogs.Image"), System.Drawing.Image)
        Me.Btn_Alogs.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        resources.ApplyResources(Me.Btn_Alogs, "Btn_Alogs")
        Me.Btn_Alogs.Name = "Btn_Alogs"
        '
        'Pnl_Progress
        '
        Me.Pnl_Progress.CanvasColor = System.Drawing.SystemColors.Control
        Me.Pnl_Progress.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Pnl_Progress.Controls.Add(Me.Btn_DownloadCancel)
        Me.Pnl_Progress.Controls.Add(Me.Pbar_Download)
        Me.Pnl_Progress.Controls.Add(Me.Lbl_ProgressMessage)
        resources.ApplyResources(Me.Pnl_Progress, "Pnl_Progress")
        Me.Pnl_Progress.Name = "Pnl_Progress"
        Me.Pnl_Progress.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Pnl_Progress.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Pnl_Progress.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Pnl_Progress.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Pnl_Progress.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Pnl_Progress.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Pnl_Progress.Style.GradientAngle = 90
        '
        'Btn_DownloadCancel
        '
        Me.Btn_DownloadCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_DownloadCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.Btn_DownloadCancel, "Btn_DownloadCancel")
        Me.Btn_DownloadCancel.Name = "Btn_DownloadCancel"
        '
        'Pbar_Download
        '
        resources.ApplyResources(Me.Pbar_Download, "Pbar_Download")
        Me.Pbar_Download.Name = "Pbar_Download"
        '
        'Lbl_ProgressMessage
        '
        Me.Lbl_ProgressMessage.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_ProgressMessage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_ProgressMessage, "Lbl_ProgressMessage")
        Me.Lbl_ProgressMessage.Name = "Lbl_ProgressMessage"
        Me.Lbl_ProgressMessage.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'Chk_ShowPCPreview
        '
        resources.ApplyResources(Me.Chk_ShowPCPreview, "Chk_ShowPCPreview")
        Me.Chk_ShowPCPreview.Name = "Chk_ShowPCPreview"
        Me.Chk_ShowPCPreview.UseVisualStyleBackColor = True
        '
        'Chk_ShowDFDPreview
        '
        resources.ApplyResources(Me.Chk_ShowDFDPreview, "Chk_ShowDFDPreview")
        Me.Chk_ShowDFDPreview.Name = "Chk_ShowDFDPreview"
        Me.Chk_ShowDFDPreview.UseVisualStyleBackColor = True
        '
        'Grp_DFD
        '
        Me.Grp_DFD.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.Grp_DFD.CanvasColor = System.Drawing.Color.Transparent
        Me.Grp_DFD.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Grp_DFD.Controls.Add(Me.LstView_DFDMem)
        Me.Grp_DFD.DrawTitleBox = False
        resources.ApplyResources(Me.Grp_DFD, "Grp_DFD")
        Me.Grp_DFD.Name = "Grp_DFD"
        '
        '
        '
        Me.Grp_DFD.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Grp_DFD.Style.BackColorGradientAngle = 90
        Me.Grp_DFD.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Grp_DFD.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_DFD.Style.BorderBottomWidth = 1
        Me.Grp_DFD.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Grp_DFD.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_DFD.Style.BorderLeftWidth = 1
        Me.Grp_DFD.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_DFD.Style.BorderRightWidth = 1
        Me.Grp_DFD.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_DFD.Style.BorderTopWidth = 1
        Me.Grp_DFD.Style.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_DFD.Style.CornerDiameter = 4
        Me.Grp_DFD.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.Grp_DFD.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Grp_DFD.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.Grp_DFD.StyleMouseDown.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_DFD.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.Grp_DFD.StyleMouseOver.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_DFD.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Grp_DFD.TitleImage = CType(resources.GetObject("Grp_DFD.TitleImage"), System.Drawing.Image)
        '
        'LstView_DFDMem
        '
        Me.LstView_DFDMem.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.LstView_DFDMem.AllowDrop = True
        Me.LstView_DFDMem.BackColor = System.Drawing.Color.White
        Me.LstView_DFDMem.BackgroundImageTiled = True
        Me.LstView_DFDMem.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.LstView_DFDMem.Items.AddRange(New System.Windows.Forms.ListViewItem() {CType(resources.GetObject("LstView_DFDMem.Items"), System.Windows.Forms.ListViewItem)})
        Me.LstView_DFDMem.LargeImageList = Me.ImL_LargeIcons
        resources.ApplyResources(Me.LstView_DFDMem, "LstView_DFDMem")
        Me.LstView_DFDMem.Name = "LstView_DFDMem"
        Me.LstView_DFDMem.SmallImageList = Me.ImL_Icons
        Me.LstView_DFDMem.UseCompatibleStateImageBehavior = False
        '
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'ColumnHeader5
        '
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        '
        'ColumnHeader6
        '
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        '
        'GroupPanel2
        '
        Me.GroupPanel2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.GroupPanel2.CanvasColor = System.Drawing.Color.Transparent
        Me.GroupPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel2.Controls.Add(Me.Lbl_FileStore)
        Me.GroupPanel2.Controls.Add(Me.Cmb_FileIndex)
        Me.GroupPanel2.Controls.Add(Me.LstView_PCMem)
        Me.GroupPanel2.DrawTitleBox = False
        resources.ApplyResources(Me.GroupPanel2, "GroupPanel2")
        Me.GroupPanel2.Name = "GroupPanel2"
        '
        '
        '
        Me.GroupPanel2.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel2.Style.BackColorGradientAngle = 90
        Me.GroupPanel2.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel2.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderBottomWidth = 1
        Me.GroupPanel2.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel2.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderLeftWidth = 1
        Me.GroupPanel2.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderRightWidth = 1
        Me.GroupPanel2.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderTopWidth = 1
        Me.GroupPanel2.Style.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.GroupPanel2.Style.CornerDiameter = 4
        Me.GroupPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel2.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel2.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.GroupPanel2.StyleMouseDown.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.GroupPanel2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.GroupPanel2.StyleMouseOver.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.GroupPanel2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GroupPanel2.TitleImage = CType(resources.GetObject("GroupPanel2.TitleImage"), System.Drawing.Image)
        '
        'Lbl_FileStore
        '
        resources.ApplyResources(Me.Lbl_FileStore, "Lbl_FileStore")
        '
        '
        '
        Me.Lbl_FileStore.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_FileStore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Lbl_FileStore.Name = "Lbl_FileStore"
        '
        'Cmb_FileIndex
        '
        Me.Cmb_FileIndex.DisplayMember = "Text"
        Me.Cmb_FileIndex.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_FileIndex.FormattingEnabled = True
        resources.ApplyResources(Me.Cmb_FileIndex, "Cmb_FileIndex")
        Me.Cmb_FileIndex.Items.AddRange(New Object() {Me.CmbItem1, Me.CmbItem2})
        Me.Cmb_FileIndex.Name = "Cmb_FileIndex"
        '
        'CmbItem1
        '
        resources.ApplyResources(Me.CmbItem1, "CmbItem1")
        '
        'CmbItem2
        '
        resources.ApplyResources(Me.CmbItem2, "CmbItem2")
        '
        'LstView_PCMem
        '
        Me.LstView_PCMem.AllowDrop = True
        Me.LstView_PCMem.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.LstView_PCMem.Items.AddRange(New System.Windows.Forms.ListViewItem() {CType(resources.GetObject("LstView_PCMem.Items"), System.Windows.Forms.ListViewItem)})
        Me.LstView_PCMem.LargeImageList = Me.ImL_LargeIcons
        resources.ApplyResources(Me.LstView_PCMem, "LstView_PCMem")
        Me.LstView_PCMem.Name = "LstView_PCMem"
        Me.LstView_PCMem.SmallImageList = Me.ImL_Icons
        Me.LstView_PCMem.UseCompatibleStateImageBehavior = False
        Me.LstView_PCMem.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'STT_Image
        '
        Me.STT_Image.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'Dlg_SaveFile
        '
        resources.ApplyResources(Me.Dlg_SaveFile, "Dlg_SaveFile")
        '
        'Frm_TransferView
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Btn_DFD_PC_Selected)
        Me.Controls.Add(Me.Btn_PC_DFD_All)
        Me.Controls.Add(Me.Btn_PC_DFD_Selected)
        Me.Controls.Add(Me.Btn_DFD_PC_All)
        Me.Controls.Add(Me.Pnl_Background)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_TransferView"
        Me.ShowInTaskbar = False
        Me.Ctm_ViewStyle.ResumeLayout(False)
        Me.Pnl_Background.ResumeLayout(False)
        Me.Pnl_Background.PerformLayout()
        Me.Pnl_Progress.ResumeLayout(False)
        Me.Grp_DFD.ResumeLayout(False)
        Me.GroupPanel2.ResumeLayout(False)
        Me.GroupPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LstView_DFDMem As System.Windows.Forms.ListView
    Friend WithEvents cmb_ViewType As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_DFD_PC_Selected As System.Windows.Forms.Button
    Friend WithEvents Btn_DFD_PC_All As System.Windows.Forms.Button
    Friend WithEvents Btn_PC_DFD_Selected As System.Windows.Forms.Button
    Friend WithEvents Btn_PC_DFD_All As System.Windows.Forms.Button
    Friend WithEvents ImL_Icons As System.Windows.Forms.ImageList
    Friend WithEvents Ctm_ViewStyle As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Ctm_LargeIcons As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ctm_SmallIcons As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ctn_Details As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ctn_Lists As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ctn_Titles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImL_LargeIcons As System.Windows.Forms.ImageList
    Friend WithEvents Pnl_Background As DevComponents.DotNetBar.PanelEx
    Friend WithEvents Grp_DFD As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents LstView_PCMem As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupPanel2 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents STT_Image As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Dlg_SaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Dlg_OpenDataFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Chk_ShowPCPreview As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowDFDPreview As System.Windows.Forms.CheckBox
    Friend WithEvents Cmb_FileIndex As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CmbItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents Lbl_FileStore As DevComponents.DotNetBar.LabelX
    Friend WithEvents CmbItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents Pnl_Progress As DevComponents.DotNetBar.PanelEx
    Friend WithEvents Lbl_ProgressMessage As DevComponents.DotNetBar.LabelX
    Friend WithEvents Pbar_Download As System.Windows.Forms.ProgressBar
    Friend WithEvents Btn_BScan As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Btn_Panels As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Btn_Alogs As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Btn_DownloadCancel As DevComponents.DotNetBar.ButtonX
End Class
