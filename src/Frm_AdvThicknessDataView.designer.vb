Partial Class Frm_AdvThicknessDataView
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AdvThicknessDataView))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Pnl_background = New DevComponents.DotNetBar.PanelEx()
        Me.Grp_ScanDetails = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.Txt_Sc_Notes4 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_Notes3 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_Notes2 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_Notes1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX22 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX24 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX26 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX28 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_ScG2_Level = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.txt_ScG2_Stop = New DevComponents.DotNetBar.LabelX()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_ScG2_Start = New DevComponents.DotNetBar.LabelX()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_ScG2_Mode = New DevComponents.DotNetBar.LabelX()
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_ScG1_level = New DevComponents.DotNetBar.LabelX()
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_ScG1_Stop = New DevComponents.DotNetBar.LabelX()
        Me.LabelX17 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_ScG1_Start = New DevComponents.DotNetBar.LabelX()
        Me.LabelX19 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_ScG1_Mode = New DevComponents.DotNetBar.LabelX()
        Me.LabelX21 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_CalC = New DevComponents.DotNetBar.LabelX()
        Me.LabelX23 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_KFact = New DevComponents.DotNetBar.LabelX()
        Me.LabelX25 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_MatC = New DevComponents.DotNetBar.LabelX()
        Me.LabelX27 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_TComp = New DevComponents.DotNetBar.LabelX()
        Me.LabelX29 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_Frequency = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Sc_Frequency = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_Gain = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Sc_Gain = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_ProbeZ = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Sc_ProbeZ = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_Range = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Sc_Range = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_Delay = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Sc_Delay = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Sc_Velocity = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Sc_Velocity = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Thickness = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Thickness = New DevComponents.DotNetBar.LabelX()
        Me.Txt_LocationY = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Y = New DevComponents.DotNetBar.LabelX()
        Me.Txt_LocationX = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Location = New DevComponents.DotNetBar.LabelX()
        Me.Pic_AlogViewPort = New System.Windows.Forms.PictureBox()
        Me.Pic_BScanViewPort = New System.Windows.Forms.PictureBox()
        Me.Grp_Calibration = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.Txt_Note4 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Note3 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Note2 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Note1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_G2_Level = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_G2_Level = New DevComponents.DotNetBar.LabelX()
        Me.txt_G2_Stop = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_G2_Stop = New DevComponents.DotNetBar.LabelX()
        Me.Txt_G2_Start = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_G2_Start = New DevComponents.DotNetBar.LabelX()
        Me.Txt_G2_Mode = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_G2_Mode = New DevComponents.DotNetBar.LabelX()
        Me.Txt_G1_level = New DevComponents.DotNetBar.LabelX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_G1_Stop = New DevComponents.DotNetBar.LabelX()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_G1_Start = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_G1_Mode = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_CalC = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_CalC = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_KFact = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_KFact = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_MatC = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_MatC = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_TComp = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_TComp = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_Frequency = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_Frequency = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_Gain = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_Gain = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_ProbeZ = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_ProbeZ = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_Range = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_Range = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_Delay = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_Delay = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_Velocity = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_Velocity = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_Thickness = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_Thickness = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_LocationY = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_LocationY = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Cal_LocationX = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_Cal_LocationX = New DevComponents.DotNetBar.LabelX()
        Me.Grp_Excel = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.ExpandSplit = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.WBk_View_Mapping = New SpreadsheetGear.Windows.Forms.WorkbookView()
        Me.Grp_Loaded = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.Trv_Plans = New DevComponents.AdvTree.AdvTree()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.Node2 = New DevComponents.AdvTree.Node()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.Grp_FBLConver = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.Btn_ExportBlockLocation = New System.Windows.Forms.Button()
        Me.Flx_ThicknessData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.CMB_GridViewColourMode = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.CmbI_ScanView = New DevComponents.Editors.ComboItem()
        Me.CmbI_MinMax = New DevComponents.Editors.ComboItem()
        Me.CMbI_ColourRange = New DevComponents.Editors.ComboItem()
        Me.Grp_MeasurmentGrid = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.Grp_RangeCheck = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.Btn_CopytoClip = New DevComponents.DotNetBar.ButtonX()
        Me.Txt_RangeboxMin = New System.Windows.Forms.TextBox()
        Me.Txt_RangeboxMax = New System.Windows.Forms.TextBox()
        Me.Txt_Rangebox1 = New System.Windows.Forms.TextBox()
        Me.Txt_Rangebox2 = New System.Windows.Forms.TextBox()
        Me.Txt_Rangebox3 = New System.Windows.Forms.TextBox()
        Me.Txt_Rangebox4 = New System.Windows.Forms.TextBox()
        Me.Txt_Rangebox5 = New System.Windows.Forms.TextBox()
        Me.Txt_Rangebox6 = New System.Windows.Forms.TextBox()
        Me.Txt_Rangebox7 = New System.Windows.Forms.TextBox()
        Me.Txt_Rangebox8 = New System.Windows.Forms.TextBox()
        Me.Txt_Rangebox9 = New System.Windows.Forms.TextBox()
        Me.Txt_Rangebox10 = New System.Windows.Forms.TextBox()
        Me.Btn_AutoMinMax = New DevComponents.DotNetBar.ButtonX()
        Me.Btn_AutoRange = New DevComponents.DotNetBar.ButtonX()
        Me.Lbl_MinValue = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_MaxValue = New DevComponents.DotNetBar.LabelX()
        Me.Lbl_ThickLegand3 = New System.Windows.Forms.Label()
        Me.Pic_ThickLegend3 = New System.Windows.Forms.PictureBox()
        Me.Lbl_ThickLegand2 = New System.Windows.Forms.Label()
        Me.Pic_ThickLegend2 = New System.Windows.Forms.PictureBox()
        Me.Lbl_ThinknessLegand1 = New System.Windows.Forms.Label()
        Me.Pic_ThickLegend1 = New System.Windows.Forms.PictureBox()
        Me.GrdView_Thicknesses = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CDL_ColourPicker = New System.Windows.Forms.ColorDialog()
        Me.Dlg_OpenInspectionPlan = New System.Windows.Forms.OpenFileDialog()
        Me.Dlg_SaveInspectionData = New System.Windows.Forms.SaveFileDialog()
        Me.Dlg_OpenSipFile = New System.Windows.Forms.OpenFileDialog()
        Me.Dlg_SaveToExcel = New System.Windows.Forms.SaveFileDialog()
        Me.Dlg_SaveBFLFile = New System.Windows.Forms.SaveFileDialog()
        Me.CtxMenu_GridRight = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyGridToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ctx_MakeBNL = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExportAllPlansToBNLFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Pnl_background.SuspendLayout()
        Me.Grp_ScanDetails.SuspendLayout()
        CType(Me.Pic_AlogViewPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_BScanViewPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_Calibration.SuspendLayout()
        Me.Grp_Excel.SuspendLayout()
        Me.Grp_Loaded.SuspendLayout()
        CType(Me.Trv_Plans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_FBLConver.SuspendLayout()
        CType(Me.Flx_ThicknessData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_MeasurmentGrid.SuspendLayout()
        Me.Grp_RangeCheck.SuspendLayout()
        CType(Me.Pic_ThickLegend3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_ThickLegend2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_ThickLegend1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdView_Thicknesses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CtxMenu_GridRight.SuspendLayout()
        Me.Ctx_MakeBNL.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_background
        '
        Me.Pnl_background.CanvasColor = System.Drawing.SystemColors.Control
        Me.Pnl_background.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Pnl_background.Controls.Add(Me.Grp_ScanDetails)
        Me.Pnl_background.Controls.Add(Me.Grp_Calibration)
        Me.Pnl_background.Controls.Add(Me.Grp_Excel)
        Me.Pnl_background.Controls.Add(Me.Grp_Loaded)
        Me.Pnl_background.Controls.Add(Me.LabelX1)
        Me.Pnl_background.Controls.Add(Me.Grp_FBLConver)
        Me.Pnl_background.Controls.Add(Me.CMB_GridViewColourMode)
        Me.Pnl_background.Controls.Add(Me.Grp_MeasurmentGrid)
        resources.ApplyResources(Me.Pnl_background, "Pnl_background")
        Me.Pnl_background.Name = "Pnl_background"
        Me.Pnl_background.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Pnl_background.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Pnl_background.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Pnl_background.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Pnl_background.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Pnl_background.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Pnl_background.Style.GradientAngle = 90
        '
        'Grp_ScanDetails
        '
        Me.Grp_ScanDetails.CanvasColor = System.Drawing.SystemColors.Control
        Me.Grp_ScanDetails.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_Notes4)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_Notes3)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_Notes2)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_Notes1)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX22)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX24)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX26)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX28)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_ScG2_Level)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX4)
        Me.Grp_ScanDetails.Controls.Add(Me.txt_ScG2_Stop)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX8)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_ScG2_Start)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX11)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_ScG2_Mode)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX13)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_ScG1_level)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX15)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_ScG1_Stop)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX17)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_ScG1_Start)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX19)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_ScG1_Mode)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX21)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_CalC)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX23)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_KFact)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX25)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_MatC)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX27)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_TComp)
        Me.Grp_ScanDetails.Controls.Add(Me.LabelX29)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_Frequency)
        Me.Grp_ScanDetails.Controls.Add(Me.Lbl_Sc_Frequency)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_Gain)
        Me.Grp_ScanDetails.Controls.Add(Me.Lbl_Sc_Gain)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_ProbeZ)
        Me.Grp_ScanDetails.Controls.Add(Me.Lbl_Sc_ProbeZ)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_Range)
        Me.Grp_ScanDetails.Controls.Add(Me.Lbl_Sc_Range)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_Delay)
        Me.Grp_ScanDetails.Controls.Add(Me.Lbl_Sc_Delay)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Sc_Velocity)
        Me.Grp_ScanDetails.Controls.Add(Me.Lbl_Sc_Velocity)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_Thickness)
        Me.Grp_ScanDetails.Controls.Add(Me.Lbl_Thickness)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_LocationY)
        Me.Grp_ScanDetails.Controls.Add(Me.Lbl_Y)
        Me.Grp_ScanDetails.Controls.Add(Me.Txt_LocationX)
        Me.Grp_ScanDetails.Controls.Add(Me.Lbl_Location)
        Me.Grp_ScanDetails.Controls.Add(Me.Pic_AlogViewPort)
        Me.Grp_ScanDetails.Controls.Add(Me.Pic_BScanViewPort)
        Me.Grp_ScanDetails.DrawTitleBox = False
        resources.ApplyResources(Me.Grp_ScanDetails, "Grp_ScanDetails")
        Me.Grp_ScanDetails.Name = "Grp_ScanDetails"
        Me.Grp_ScanDetails.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Grp_ScanDetails.Style.BackColorGradientAngle = 90
        Me.Grp_ScanDetails.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Grp_ScanDetails.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_ScanDetails.Style.BorderBottomWidth = 1
        Me.Grp_ScanDetails.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Grp_ScanDetails.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_ScanDetails.Style.BorderLeftWidth = 1
        Me.Grp_ScanDetails.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_ScanDetails.Style.BorderRightWidth = 1
        Me.Grp_ScanDetails.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_ScanDetails.Style.BorderTopWidth = 1
        Me.Grp_ScanDetails.Style.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_ScanDetails.Style.CornerDiameter = 4
        Me.Grp_ScanDetails.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.Grp_ScanDetails.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Grp_ScanDetails.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.Grp_ScanDetails.StyleMouseDown.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_ScanDetails.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Grp_ScanDetails.StyleMouseOver.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_ScanDetails.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Txt_Sc_Notes4
        '
        Me.Txt_Sc_Notes4.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_Notes4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_Notes4, "Txt_Sc_Notes4")
        Me.Txt_Sc_Notes4.Name = "Txt_Sc_Notes4"
        '
        'Txt_Sc_Notes3
        '
        Me.Txt_Sc_Notes3.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_Notes3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_Notes3, "Txt_Sc_Notes3")
        Me.Txt_Sc_Notes3.Name = "Txt_Sc_Notes3"
        '
        'Txt_Sc_Notes2
        '
        Me.Txt_Sc_Notes2.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_Notes2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_Notes2, "Txt_Sc_Notes2")
        Me.Txt_Sc_Notes2.Name = "Txt_Sc_Notes2"
        '
        'Txt_Sc_Notes1
        '
        Me.Txt_Sc_Notes1.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_Notes1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_Notes1, "Txt_Sc_Notes1")
        Me.Txt_Sc_Notes1.Name = "Txt_Sc_Notes1"
        '
        'LabelX22
        '
        Me.LabelX22.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX22.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX22, "LabelX22")
        Me.LabelX22.Name = "LabelX22"
        '
        'LabelX24
        '
        Me.LabelX24.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX24.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX24, "LabelX24")
        Me.LabelX24.Name = "LabelX24"
        '
        'LabelX26
        '
        Me.LabelX26.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX26.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX26, "LabelX26")
        Me.LabelX26.Name = "LabelX26"
        '
        'LabelX28
        '
        Me.LabelX28.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX28.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX28, "LabelX28")
        Me.LabelX28.Name = "LabelX28"
        '
        'Txt_ScG2_Level
        '
        Me.Txt_ScG2_Level.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_ScG2_Level.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_ScG2_Level, "Txt_ScG2_Level")
        Me.Txt_ScG2_Level.Name = "Txt_ScG2_Level"
        '
        'LabelX4
        '
        Me.LabelX4.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX4, "LabelX4")
        Me.LabelX4.Name = "LabelX4"
        '
        'txt_ScG2_Stop
        '
        Me.txt_ScG2_Stop.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.txt_ScG2_Stop.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txt_ScG2_Stop, "txt_ScG2_Stop")
        Me.txt_ScG2_Stop.Name = "txt_ScG2_Stop"
        '
        'LabelX8
        '
        Me.LabelX8.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX8, "LabelX8")
        Me.LabelX8.Name = "LabelX8"
        '
        'Txt_ScG2_Start
        '
        Me.Txt_ScG2_Start.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_ScG2_Start.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_ScG2_Start, "Txt_ScG2_Start")
        Me.Txt_ScG2_Start.Name = "Txt_ScG2_Start"
        '
        'LabelX11
        '
        Me.LabelX11.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX11, "LabelX11")
        Me.LabelX11.Name = "LabelX11"
        '
        'Txt_ScG2_Mode
        '
        Me.Txt_ScG2_Mode.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_ScG2_Mode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_ScG2_Mode, "Txt_ScG2_Mode")
        Me.Txt_ScG2_Mode.Name = "Txt_ScG2_Mode"
        '
        'LabelX13
        '
        Me.LabelX13.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX13, "LabelX13")
        Me.LabelX13.Name = "LabelX13"
        '
        'Txt_ScG1_level
        '
        Me.Txt_ScG1_level.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_ScG1_level.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_ScG1_level, "Txt_ScG1_level")
        Me.Txt_ScG1_level.Name = "Txt_ScG1_level"
        '
        'LabelX15
        '
        Me.LabelX15.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX15, "LabelX15")
        Me.LabelX15.Name = "LabelX15"
        '
        'Txt_ScG1_Stop
        '
        Me.Txt_ScG1_Stop.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_ScG1_Stop.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_ScG1_Stop, "Txt_ScG1_Stop")
        Me.Txt_ScG1_Stop.Name = "Txt_ScG1_Stop"
        '
        'LabelX17
        '
        Me.LabelX17.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX17, "LabelX17")
        Me.LabelX17.Name = "LabelX17"
        '
        'Txt_ScG1_Start
        '
        Me.Txt_ScG1_Start.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_ScG1_Start.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_ScG1_Start, "Txt_ScG1_Start")
        Me.Txt_ScG1_Start.Name = "Txt_ScG1_Start"
        '
        'LabelX19
        '
        Me.LabelX19.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX19, "LabelX19")
        Me.LabelX19.Name = "LabelX19"
        '
        'Txt_ScG1_Mode
        '
        Me.Txt_ScG1_Mode.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_ScG1_Mode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_ScG1_Mode, "Txt_ScG1_Mode")
        Me.Txt_ScG1_Mode.Name = "Txt_ScG1_Mode"
        '
        'LabelX21
        '
        Me.LabelX21.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX21.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX21, "LabelX21")
        Me.LabelX21.Name = "LabelX21"
        '
        'Txt_Sc_CalC
        '
        Me.Txt_Sc_CalC.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_CalC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_CalC, "Txt_Sc_CalC")
        Me.Txt_Sc_CalC.Name = "Txt_Sc_CalC"
        '
        'LabelX23
        '
        Me.LabelX23.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX23.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX23, "LabelX23")
        Me.LabelX23.Name = "LabelX23"
        '
        'Txt_Sc_KFact
        '
        Me.Txt_Sc_KFact.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_KFact.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_KFact, "Txt_Sc_KFact")
        Me.Txt_Sc_KFact.Name = "Txt_Sc_KFact"
        '
        'LabelX25
        '
        Me.LabelX25.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX25.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX25, "LabelX25")
        Me.LabelX25.Name = "LabelX25"
        '
        'Txt_Sc_MatC
        '
        Me.Txt_Sc_MatC.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_MatC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_MatC, "Txt_Sc_MatC")
        Me.Txt_Sc_MatC.Name = "Txt_Sc_MatC"
        '
        'LabelX27
        '
        Me.LabelX27.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX27.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX27, "LabelX27")
        Me.LabelX27.Name = "LabelX27"
        '
        'Txt_Sc_TComp
        '
        Me.Txt_Sc_TComp.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_TComp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_TComp, "Txt_Sc_TComp")
        Me.Txt_Sc_TComp.Name = "Txt_Sc_TComp"
        '
        'LabelX29
        '
        Me.LabelX29.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX29.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX29, "LabelX29")
        Me.LabelX29.Name = "LabelX29"
        '
        'Txt_Sc_Frequency
        '
        Me.Txt_Sc_Frequency.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_Frequency.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_Frequency, "Txt_Sc_Frequency")
        Me.Txt_Sc_Frequency.Name = "Txt_Sc_Frequency"
        '
        'Lbl_Sc_Frequency
        '
        Me.Lbl_Sc_Frequency.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Sc_Frequency.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Sc_Frequency, "Lbl_Sc_Frequency")
        Me.Lbl_Sc_Frequency.Name = "Lbl_Sc_Frequency"
        '
        'Txt_Sc_Gain
        '
        Me.Txt_Sc_Gain.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_Gain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_Gain, "Txt_Sc_Gain")
        Me.Txt_Sc_Gain.Name = "Txt_Sc_Gain"
        '
        'Lbl_Sc_Gain
        '
        Me.Lbl_Sc_Gain.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Sc_Gain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Sc_Gain, "Lbl_Sc_Gain")
        Me.Lbl_Sc_Gain.Name = "Lbl_Sc_Gain"
        '
        'Txt_Sc_ProbeZ
        '
        Me.Txt_Sc_ProbeZ.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_ProbeZ.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_ProbeZ, "Txt_Sc_ProbeZ")
        Me.Txt_Sc_ProbeZ.Name = "Txt_Sc_ProbeZ"
        '
        'Lbl_Sc_ProbeZ
        '
        Me.Lbl_Sc_ProbeZ.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Sc_ProbeZ.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Sc_ProbeZ, "Lbl_Sc_ProbeZ")
        Me.Lbl_Sc_ProbeZ.Name = "Lbl_Sc_ProbeZ"
        '
        'Txt_Sc_Range
        '
        Me.Txt_Sc_Range.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_Range.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_Range, "Txt_Sc_Range")
        Me.Txt_Sc_Range.Name = "Txt_Sc_Range"
        '
        'Lbl_Sc_Range
        '
        Me.Lbl_Sc_Range.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Sc_Range.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Sc_Range, "Lbl_Sc_Range")
        Me.Lbl_Sc_Range.Name = "Lbl_Sc_Range"
        '
        'Txt_Sc_Delay
        '
        Me.Txt_Sc_Delay.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_Delay.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_Delay, "Txt_Sc_Delay")
        Me.Txt_Sc_Delay.Name = "Txt_Sc_Delay"
        '
        'Lbl_Sc_Delay
        '
        Me.Lbl_Sc_Delay.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Sc_Delay.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Sc_Delay, "Lbl_Sc_Delay")
        Me.Lbl_Sc_Delay.Name = "Lbl_Sc_Delay"
        '
        'Txt_Sc_Velocity
        '
        Me.Txt_Sc_Velocity.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Sc_Velocity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Sc_Velocity, "Txt_Sc_Velocity")
        Me.Txt_Sc_Velocity.Name = "Txt_Sc_Velocity"
        '
        'Lbl_Sc_Velocity
        '
        Me.Lbl_Sc_Velocity.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Sc_Velocity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Sc_Velocity, "Lbl_Sc_Velocity")
        Me.Lbl_Sc_Velocity.Name = "Lbl_Sc_Velocity"
        '
        'Txt_Thickness
        '
        Me.Txt_Thickness.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Thickness.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Thickness, "Txt_Thickness")
        Me.Txt_Thickness.Name = "Txt_Thickness"
        '
        'Lbl_Thickness
        '
        Me.Lbl_Thickness.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Thickness.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Thickness, "Lbl_Thickness")
        Me.Lbl_Thickness.Name = "Lbl_Thickness"
        '
        'Txt_LocationY
        '
        Me.Txt_LocationY.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_LocationY.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_LocationY, "Txt_LocationY")
        Me.Txt_LocationY.Name = "Txt_LocationY"
        '
        'Lbl_Y
        '
        Me.Lbl_Y.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Y.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Y, "Lbl_Y")
        Me.Lbl_Y.Name = "Lbl_Y"
        '
        'Txt_LocationX
        '
        Me.Txt_LocationX.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_LocationX.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_LocationX, "Txt_LocationX")
        Me.Txt_LocationX.Name = "Txt_LocationX"
        '
        'Lbl_Location
        '
        Me.Lbl_Location.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Location.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Location, "Lbl_Location")
        Me.Lbl_Location.Name = "Lbl_Location"
        '
        'Pic_AlogViewPort
        '
        Me.Pic_AlogViewPort.BackColor = System.Drawing.Color.Black
        Me.Pic_AlogViewPort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Pic_AlogViewPort, "Pic_AlogViewPort")
        Me.Pic_AlogViewPort.Name = "Pic_AlogViewPort"
        Me.Pic_AlogViewPort.TabStop = False
        '
        'Pic_BScanViewPort
        '
        Me.Pic_BScanViewPort.BackColor = System.Drawing.Color.Black
        Me.Pic_BScanViewPort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Pic_BScanViewPort, "Pic_BScanViewPort")
        Me.Pic_BScanViewPort.Name = "Pic_BScanViewPort"
        Me.Pic_BScanViewPort.TabStop = False
        '
        'Grp_Calibration
        '
        Me.Grp_Calibration.CanvasColor = System.Drawing.SystemColors.Control
        Me.Grp_Calibration.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Grp_Calibration.Controls.Add(Me.Txt_Note4)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Note3)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Note2)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Note1)
        Me.Grp_Calibration.Controls.Add(Me.LabelX12)
        Me.Grp_Calibration.Controls.Add(Me.LabelX10)
        Me.Grp_Calibration.Controls.Add(Me.LabelX6)
        Me.Grp_Calibration.Controls.Add(Me.LabelX2)
        Me.Grp_Calibration.Controls.Add(Me.Txt_G2_Level)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_G2_Level)
        Me.Grp_Calibration.Controls.Add(Me.txt_G2_Stop)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_G2_Stop)
        Me.Grp_Calibration.Controls.Add(Me.Txt_G2_Start)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_G2_Start)
        Me.Grp_Calibration.Controls.Add(Me.Txt_G2_Mode)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_G2_Mode)
        Me.Grp_Calibration.Controls.Add(Me.Txt_G1_level)
        Me.Grp_Calibration.Controls.Add(Me.LabelX7)
        Me.Grp_Calibration.Controls.Add(Me.Txt_G1_Stop)
        Me.Grp_Calibration.Controls.Add(Me.LabelX9)
        Me.Grp_Calibration.Controls.Add(Me.Txt_G1_Start)
        Me.Grp_Calibration.Controls.Add(Me.LabelX3)
        Me.Grp_Calibration.Controls.Add(Me.Txt_G1_Mode)
        Me.Grp_Calibration.Controls.Add(Me.LabelX5)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_CalC)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_CalC)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_KFact)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_KFact)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_MatC)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_MatC)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_TComp)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_TComp)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_Frequency)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_Frequency)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_Gain)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_Gain)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_ProbeZ)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_ProbeZ)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_Range)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_Range)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_Delay)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_Delay)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_Velocity)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_Velocity)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_Thickness)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_Thickness)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_LocationY)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_LocationY)
        Me.Grp_Calibration.Controls.Add(Me.Txt_Cal_LocationX)
        Me.Grp_Calibration.Controls.Add(Me.Lbl_Cal_LocationX)
        Me.Grp_Calibration.DrawTitleBox = False
        resources.ApplyResources(Me.Grp_Calibration, "Grp_Calibration")
        Me.Grp_Calibration.Name = "Grp_Calibration"
        Me.Grp_Calibration.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Grp_Calibration.Style.BackColorGradientAngle = 90
        Me.Grp_Calibration.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Grp_Calibration.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Calibration.Style.BorderBottomWidth = 1
        Me.Grp_Calibration.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Grp_Calibration.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Calibration.Style.BorderLeftWidth = 1
        Me.Grp_Calibration.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Calibration.Style.BorderRightWidth = 1
        Me.Grp_Calibration.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Calibration.Style.BorderTopWidth = 1
        Me.Grp_Calibration.Style.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_Calibration.Style.CornerDiameter = 4
        Me.Grp_Calibration.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.Grp_Calibration.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Grp_Calibration.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.Grp_Calibration.StyleMouseDown.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_Calibration.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Grp_Calibration.StyleMouseOver.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_Calibration.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Txt_Note4
        '
        Me.Txt_Note4.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Note4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Note4, "Txt_Note4")
        Me.Txt_Note4.Name = "Txt_Note4"
        '
        'Txt_Note3
        '
        Me.Txt_Note3.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Note3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Note3, "Txt_Note3")
        Me.Txt_Note3.Name = "Txt_Note3"
        '
        'Txt_Note2
        '
        Me.Txt_Note2.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Note2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Note2, "Txt_Note2")
        Me.Txt_Note2.Name = "Txt_Note2"
        '
        'Txt_Note1
        '
        Me.Txt_Note1.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Note1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Note1, "Txt_Note1")
        Me.Txt_Note1.Name = "Txt_Note1"
        '
        'LabelX12
        '
        Me.LabelX12.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX12, "LabelX12")
        Me.LabelX12.Name = "LabelX12"
        '
        'LabelX10
        '
        Me.LabelX10.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX10, "LabelX10")
        Me.LabelX10.Name = "LabelX10"
        '
        'LabelX6
        '
        Me.LabelX6.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX6, "LabelX6")
        Me.LabelX6.Name = "LabelX6"
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        Me.LabelX2.Name = "LabelX2"
        '
        'Txt_G2_Level
        '
        Me.Txt_G2_Level.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_G2_Level.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_G2_Level, "Txt_G2_Level")
        Me.Txt_G2_Level.Name = "Txt_G2_Level"
        '
        'Lbl_G2_Level
        '
        Me.Lbl_G2_Level.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_G2_Level.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_G2_Level, "Lbl_G2_Level")
        Me.Lbl_G2_Level.Name = "Lbl_G2_Level"
        '
        'txt_G2_Stop
        '
        Me.txt_G2_Stop.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.txt_G2_Stop.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txt_G2_Stop, "txt_G2_Stop")
        Me.txt_G2_Stop.Name = "txt_G2_Stop"
        '
        'Lbl_G2_Stop
        '
        Me.Lbl_G2_Stop.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_G2_Stop.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_G2_Stop, "Lbl_G2_Stop")
        Me.Lbl_G2_Stop.Name = "Lbl_G2_Stop"
        '
        'Txt_G2_Start
        '
        Me.Txt_G2_Start.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_G2_Start.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_G2_Start, "Txt_G2_Start")
        Me.Txt_G2_Start.Name = "Txt_G2_Start"
        '
        'Lbl_G2_Start
        '
        Me.Lbl_G2_Start.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_G2_Start.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_G2_Start, "Lbl_G2_Start")
        Me.Lbl_G2_Start.Name = "Lbl_G2_Start"
        '
        'Txt_G2_Mode
        '
        Me.Txt_G2_Mode.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_G2_Mode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_G2_Mode, "Txt_G2_Mode")
        Me.Txt_G2_Mode.Name = "Txt_G2_Mode"
        '
        'Lbl_G2_Mode
        '
        Me.Lbl_G2_Mode.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_G2_Mode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_G2_Mode, "Lbl_G2_Mode")
        Me.Lbl_G2_Mode.Name = "Lbl_G2_Mode"
        '
        'Txt_G1_level
        '
        Me.Txt_G1_level.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_G1_level.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_G1_level, "Txt_G1_level")
        Me.Txt_G1_level.Name = "Txt_G1_level"
        '
        'LabelX7
        '
        Me.LabelX7.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX7, "LabelX7")
        Me.LabelX7.Name = "LabelX7"
        '
        'Txt_G1_Stop
        '
        Me.Txt_G1_Stop.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_G1_Stop.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_G1_Stop, "Txt_G1_Stop")
        Me.Txt_G1_Stop.Name = "Txt_G1_Stop"
        '
        'LabelX9
        '
        Me.LabelX9.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX9, "LabelX9")
        Me.LabelX9.Name = "LabelX9"
        '
        'Txt_G1_Start
        '
        Me.Txt_G1_Start.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_G1_Start.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_G1_Start, "Txt_G1_Start")
        Me.Txt_G1_Start.Name = "Txt_G1_Start"
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX3, "LabelX3")
        Me.LabelX3.Name = "LabelX3"
        '
        'Txt_G1_Mode
        '
        Me.Txt_G1_Mode.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_G1_Mode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_G1_Mode, "Txt_G1_Mode")
        Me.Txt_G1_Mode.Name = "Txt_G1_Mode"
        '
        'LabelX5
        '
        Me.LabelX5.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX5, "LabelX5")
        Me.LabelX5.Name = "LabelX5"
        '
        'Txt_Cal_CalC
        '
        Me.Txt_Cal_CalC.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_CalC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_CalC, "Txt_Cal_CalC")
        Me.Txt_Cal_CalC.Name = "Txt_Cal_CalC"
        '
        'Lbl_Cal_CalC
        '
        Me.Lbl_Cal_CalC.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_CalC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_CalC, "Lbl_Cal_CalC")
        Me.Lbl_Cal_CalC.Name = "Lbl_Cal_CalC"
        '
        'Txt_Cal_KFact
        '
        Me.Txt_Cal_KFact.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_KFact.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_KFact, "Txt_Cal_KFact")
        Me.Txt_Cal_KFact.Name = "Txt_Cal_KFact"
        '
        'Lbl_Cal_KFact
        '
        Me.Lbl_Cal_KFact.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_KFact.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_KFact, "Lbl_Cal_KFact")
        Me.Lbl_Cal_KFact.Name = "Lbl_Cal_KFact"
        '
        'Txt_Cal_MatC
        '
        Me.Txt_Cal_MatC.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_MatC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_MatC, "Txt_Cal_MatC")
        Me.Txt_Cal_MatC.Name = "Txt_Cal_MatC"
        '
        'Lbl_Cal_MatC
        '
        Me.Lbl_Cal_MatC.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_MatC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_MatC, "Lbl_Cal_MatC")
        Me.Lbl_Cal_MatC.Name = "Lbl_Cal_MatC"
        '
        'Txt_Cal_TComp
        '
        Me.Txt_Cal_TComp.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_TComp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_TComp, "Txt_Cal_TComp")
        Me.Txt_Cal_TComp.Name = "Txt_Cal_TComp"
        '
        'Lbl_Cal_TComp
        '
        Me.Lbl_Cal_TComp.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_TComp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_TComp, "Lbl_Cal_TComp")
        Me.Lbl_Cal_TComp.Name = "Lbl_Cal_TComp"
        '
        'Txt_Cal_Frequency
        '
        Me.Txt_Cal_Frequency.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_Frequency.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_Frequency, "Txt_Cal_Frequency")
        Me.Txt_Cal_Frequency.Name = "Txt_Cal_Frequency"
        '
        'Lbl_Cal_Frequency
        '
        Me.Lbl_Cal_Frequency.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_Frequency.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_Frequency, "Lbl_Cal_Frequency")
        Me.Lbl_Cal_Frequency.Name = "Lbl_Cal_Frequency"
        '
        'Txt_Cal_Gain
        '
        Me.Txt_Cal_Gain.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_Gain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_Gain, "Txt_Cal_Gain")
        Me.Txt_Cal_Gain.Name = "Txt_Cal_Gain"
        '
        'Lbl_Cal_Gain
        '
        Me.Lbl_Cal_Gain.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_Gain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_Gain, "Lbl_Cal_Gain")
        Me.Lbl_Cal_Gain.Name = "Lbl_Cal_Gain"
        '
        'Txt_Cal_ProbeZ
        '
        Me.Txt_Cal_ProbeZ.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_ProbeZ.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_ProbeZ, "Txt_Cal_ProbeZ")
        Me.Txt_Cal_ProbeZ.Name = "Txt_Cal_ProbeZ"
        '
        'Lbl_Cal_ProbeZ
        '
        Me.Lbl_Cal_ProbeZ.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_ProbeZ.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_ProbeZ, "Lbl_Cal_ProbeZ")
        Me.Lbl_Cal_ProbeZ.Name = "Lbl_Cal_ProbeZ"
        '
        'Txt_Cal_Range
        '
        Me.Txt_Cal_Range.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_Range.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_Range, "Txt_Cal_Range")
        Me.Txt_Cal_Range.Name = "Txt_Cal_Range"
        '
        'Lbl_Cal_Range
        '
        Me.Lbl_Cal_Range.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_Range.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_Range, "Lbl_Cal_Range")
        Me.Lbl_Cal_Range.Name = "Lbl_Cal_Range"
        '
        'Txt_Cal_Delay
        '
        Me.Txt_Cal_Delay.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_Delay.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_Delay, "Txt_Cal_Delay")
        Me.Txt_Cal_Delay.Name = "Txt_Cal_Delay"
        '
        'Lbl_Cal_Delay
        '
        Me.Lbl_Cal_Delay.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_Delay.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_Delay, "Lbl_Cal_Delay")
        Me.Lbl_Cal_Delay.Name = "Lbl_Cal_Delay"
        '
        'Txt_Cal_Velocity
        '
        Me.Txt_Cal_Velocity.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_Velocity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_Velocity, "Txt_Cal_Velocity")
        Me.Txt_Cal_Velocity.Name = "Txt_Cal_Velocity"
        '
        'Lbl_Cal_Velocity
        '
        Me.Lbl_Cal_Velocity.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_Velocity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_Velocity, "Lbl_Cal_Velocity")
        Me.Lbl_Cal_Velocity.Name = "Lbl_Cal_Velocity"
        '
        'Txt_Cal_Thickness
        '
        Me.Txt_Cal_Thickness.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_Thickness.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_Thickness, "Txt_Cal_Thickness")
        Me.Txt_Cal_Thickness.Name = "Txt_Cal_Thickness"
        '
        'Lbl_Cal_Thickness
        '
        Me.Lbl_Cal_Thickness.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_Thickness.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_Thickness, "Lbl_Cal_Thickness")
        Me.Lbl_Cal_Thickness.Name = "Lbl_Cal_Thickness"
        '
        'Txt_Cal_LocationY
        '
        Me.Txt_Cal_LocationY.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_LocationY.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_LocationY, "Txt_Cal_LocationY")
        Me.Txt_Cal_LocationY.Name = "Txt_Cal_LocationY"
        '
        'Lbl_Cal_LocationY
        '
        Me.Lbl_Cal_LocationY.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_LocationY.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_LocationY, "Lbl_Cal_LocationY")
        Me.Lbl_Cal_LocationY.Name = "Lbl_Cal_LocationY"
        '
        'Txt_Cal_LocationX
        '
        Me.Txt_Cal_LocationX.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Txt_Cal_LocationX.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Txt_Cal_LocationX, "Txt_Cal_LocationX")
        Me.Txt_Cal_LocationX.Name = "Txt_Cal_LocationX"
        '
        'Lbl_Cal_LocationX
        '
        Me.Lbl_Cal_LocationX.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_Cal_LocationX.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Lbl_Cal_LocationX, "Lbl_Cal_LocationX")
        Me.Lbl_Cal_LocationX.Name = "Lbl_Cal_LocationX"
        '
        'Grp_Excel
        '
        Me.Grp_Excel.CanvasColor = System.Drawing.SystemColors.Control
        Me.Grp_Excel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Grp_Excel.Controls.Add(Me.ExpandSplit)
        Me.Grp_Excel.Controls.Add(Me.WBk_View_Mapping)
        Me.Grp_Excel.DrawTitleBox = False
        resources.ApplyResources(Me.Grp_Excel, "Grp_Excel")
        Me.Grp_Excel.Name = "Grp_Excel"
        Me.Grp_Excel.Style.BackColor = System.Drawing.Color.Transparent
        Me.Grp_Excel.Style.BackColor2 = System.Drawing.Color.Transparent
        Me.Grp_Excel.Style.BackColorGradientAngle = 90
        Me.Grp_Excel.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Excel.Style.BorderBottomWidth = 1
        Me.Grp_Excel.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Grp_Excel.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Excel.Style.BorderLeftWidth = 1
        Me.Grp_Excel.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Excel.Style.BorderRightWidth = 1
        Me.Grp_Excel.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Excel.Style.BorderTopWidth = 1
        Me.Grp_Excel.Style.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_Excel.Style.CornerDiameter = 4
        Me.Grp_Excel.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.Grp_Excel.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Grp_Excel.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.Grp_Excel.StyleMouseDown.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_Excel.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Grp_Excel.StyleMouseOver.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_Excel.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ExpandSplit
        '
        Me.ExpandSplit.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandSplit.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandSplit.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandSplit.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandSplit.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandSplit.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExpandSplit.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandSplit.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExpandSplit.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandSplit.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandSplit.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandSplit.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.ExpandSplit.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ExpandSplit.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandSplit.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandSplit.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandSplit.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandSplit.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExpandSplit.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandSplit.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandSplit.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandSplit.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandSplit.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        resources.ApplyResources(Me.ExpandSplit, "ExpandSplit")
        Me.ExpandSplit.Name = "ExpandSplit"
        Me.ExpandSplit.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandSplit.TabStop = False
        '
        'WBk_View_Mapping
        '
        resources.ApplyResources(Me.WBk_View_Mapping, "WBk_View_Mapping")
        Me.WBk_View_Mapping.Name = "WBk_View_Mapping"
        Me.WBk_View_Mapping.WorkbookSetState = resources.GetString("WBk_View_Mapping.WorkbookSetState")
        '
        'Grp_Loaded
        '
        Me.Grp_Loaded.CanvasColor = System.Drawing.SystemColors.Control
        Me.Grp_Loaded.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Grp_Loaded.Controls.Add(Me.Trv_Plans)
        Me.Grp_Loaded.DrawTitleBox = False
        resources.ApplyResources(Me.Grp_Loaded, "Grp_Loaded")
        Me.Grp_Loaded.Name = "Grp_Loaded"
        Me.Grp_Loaded.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Grp_Loaded.Style.BackColorGradientAngle = 90
        Me.Grp_Loaded.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Grp_Loaded.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Loaded.Style.BorderBottomWidth = 1
        Me.Grp_Loaded.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Grp_Loaded.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Loaded.Style.BorderLeftWidth = 1
        Me.Grp_Loaded.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Loaded.Style.BorderRightWidth = 1
        Me.Grp_Loaded.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Loaded.Style.BorderTopWidth = 1
        Me.Grp_Loaded.Style.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_Loaded.Style.CornerDiameter = 4
        Me.Grp_Loaded.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.Grp_Loaded.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Grp_Loaded.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.Grp_Loaded.StyleMouseDown.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_Loaded.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Grp_Loaded.StyleMouseOver.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_Loaded.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Trv_Plans
        '
        Me.Trv_Plans.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.Trv_Plans.AllowDrop = True
        Me.Trv_Plans.BackColor = System.Drawing.SystemColors.Window
        Me.Trv_Plans.BackgroundStyle.Class = "TreeBorderKey"
        Me.Trv_Plans.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Trv_Plans.HotTracking = True
        Me.Trv_Plans.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        resources.ApplyResources(Me.Trv_Plans, "Trv_Plans")
        Me.Trv_Plans.Name = "Trv_Plans"
        Me.Trv_Plans.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1, Me.Node2})
        Me.Trv_Plans.NodesConnector = Me.NodeConnector2
        Me.Trv_Plans.NodeStyle = Me.ElementStyle2
        Me.Trv_Plans.PathSeparator = ";"
        Me.Trv_Plans.Styles.Add(Me.ElementStyle2)
        '
        'Node1
        '
        Me.Node1.Name = "Node1"
        '
        'Node2
        '
        Me.Node2.Name = "Node2"
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle2
        '
        Me.ElementStyle2.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.ControlText
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        Me.LabelX1.Name = "LabelX1"
        '
        'Grp_FBLConver
        '
        Me.Grp_FBLConver.CanvasColor = System.Drawing.SystemColors.Control
        Me.Grp_FBLConver.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Grp_FBLConver.Controls.Add(Me.Btn_ExportBlockLocation)
        Me.Grp_FBLConver.Controls.Add(Me.Flx_ThicknessData)
        Me.Grp_FBLConver.DrawTitleBox = False
        resources.ApplyResources(Me.Grp_FBLConver, "Grp_FBLConver")
        Me.Grp_FBLConver.Name = "Grp_FBLConver"
        Me.Grp_FBLConver.Style.BackColor = System.Drawing.Color.Transparent
        Me.Grp_FBLConver.Style.BackColor2 = System.Drawing.Color.Transparent
        Me.Grp_FBLConver.Style.BackColorGradientAngle = 90
        Me.Grp_FBLConver.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_FBLConver.Style.BorderBottomWidth = 1
        Me.Grp_FBLConver.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Grp_FBLConver.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_FBLConver.Style.BorderLeftWidth = 1
        Me.Grp_FBLConver.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_FBLConver.Style.BorderRightWidth = 1
        Me.Grp_FBLConver.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_FBLConver.Style.BorderTopWidth = 1
        Me.Grp_FBLConver.Style.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_FBLConver.Style.CornerDiameter = 4
        Me.Grp_FBLConver.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.Grp_FBLConver.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Grp_FBLConver.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.Grp_FBLConver.StyleMouseDown.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_FBLConver.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Grp_FBLConver.StyleMouseOver.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_FBLConver.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Btn_ExportBlockLocation
        '
        resources.ApplyResources(Me.Btn_ExportBlockLocation, "Btn_ExportBlockLocation")
        Me.Btn_ExportBlockLocation.Name = "Btn_ExportBlockLocation"
        Me.Btn_ExportBlockLocation.UseVisualStyleBackColor = True
        '
        'Flx_ThicknessData
        '
        resources.ApplyResources(Me.Flx_ThicknessData, "Flx_ThicknessData")
        Me.Flx_ThicknessData.Name = "Flx_ThicknessData"
        Me.Flx_ThicknessData.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("Flx_ThicknessData.Styles"))
        '
        'CMB_GridViewColourMode
        '
        Me.CMB_GridViewColourMode.DisplayMember = "Text"
        Me.CMB_GridViewColourMode.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CMB_GridViewColourMode.FormattingEnabled = True
        resources.ApplyResources(Me.CMB_GridViewColourMode, "CMB_GridViewColourMode")
        Me.CMB_GridViewColourMode.Items.AddRange(New Object() {Me.CmbI_ScanView, Me.CmbI_MinMax, Me.CMbI_ColourRange})
        Me.CMB_GridViewColourMode.Name = "CMB_GridViewColourMode"
        '
        'CmbI_ScanView
        '
        resources.ApplyResources(Me.CmbI_ScanView, "CmbI_ScanView")
        '
        'CmbI_MinMax
        '
        resources.ApplyResources(Me.CmbI_MinMax, "CmbI_MinMax")
        '
        'CMbI_ColourRange
        '
        resources.ApplyResources(Me.CMbI_ColourRange, "CMbI_ColourRange")
        '
        'Grp_MeasurmentGrid
        '
        Me.Grp_MeasurmentGrid.CanvasColor = System.Drawing.SystemColors.Control
        Me.Grp_MeasurmentGrid.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Grp_MeasurmentGrid.Controls.Add(Me.Grp_RangeCheck)
        Me.Grp_MeasurmentGrid.Controls.Add(Me.Lbl_ThickLegand3)
        Me.Grp_MeasurmentGrid.Controls.Add(Me.Pic_ThickLegend3)
        Me.Grp_MeasurmentGrid.Controls.Add(Me.Lbl_ThickLegand2)
        Me.Grp_MeasurmentGrid.Controls.Add(Me.Pic_ThickLegend2)
        Me.Grp_MeasurmentGrid.Controls.Add(Me.Lbl_ThinknessLegand1)
        Me.Grp_MeasurmentGrid.Controls.Add(Me.Pic_ThickLegend1)
        Me.Grp_MeasurmentGrid.Controls.Add(Me.GrdView_Thicknesses)
        Me.Grp_MeasurmentGrid.DrawTitleBox = False
        resources.ApplyResources(Me.Grp_MeasurmentGrid, "Grp_MeasurmentGrid")
        Me.Grp_MeasurmentGrid.Name = "Grp_MeasurmentGrid"
        Me.Grp_MeasurmentGrid.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Grp_MeasurmentGrid.Style.BackColorGradientAngle = 90
        Me.Grp_MeasurmentGrid.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Grp_MeasurmentGrid.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_MeasurmentGrid.Style.BorderBottomWidth = 1
        Me.Grp_MeasurmentGrid.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Grp_MeasurmentGrid.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_MeasurmentGrid.Style.BorderLeftWidth = 1
        Me.Grp_MeasurmentGrid.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_MeasurmentGrid.Style.BorderRightWidth = 1
        Me.Grp_MeasurmentGrid.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_MeasurmentGrid.Style.BorderTopWidth = 1
        Me.Grp_MeasurmentGrid.Style.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_MeasurmentGrid.Style.CornerDiameter = 4
        Me.Grp_MeasurmentGrid.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.Grp_MeasurmentGrid.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Grp_MeasurmentGrid.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.Grp_MeasurmentGrid.StyleMouseDown.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_MeasurmentGrid.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Grp_MeasurmentGrid.StyleMouseOver.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_MeasurmentGrid.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Grp_RangeCheck
        '
        Me.Grp_RangeCheck.CanvasColor = System.Drawing.SystemColors.Control
        Me.Grp_RangeCheck.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Grp_RangeCheck.Controls.Add(Me.Btn_CopytoClip)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_RangeboxMin)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_RangeboxMax)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_Rangebox1)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_Rangebox2)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_Rangebox3)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_Rangebox4)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_Rangebox5)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_Rangebox6)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_Rangebox7)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_Rangebox8)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_Rangebox9)
        Me.Grp_RangeCheck.Controls.Add(Me.Txt_Rangebox10)
        Me.Grp_RangeCheck.Controls.Add(Me.Btn_AutoMinMax)
        Me.Grp_RangeCheck.Controls.Add(Me.Btn_AutoRange)
        Me.Grp_RangeCheck.Controls.Add(Me.Lbl_MinValue)
        Me.Grp_RangeCheck.Controls.Add(Me.Lbl_MaxValue)
        Me.Grp_RangeCheck.DrawTitleBox = False
        resources.ApplyResources(Me.Grp_RangeCheck, "Grp_RangeCheck")
        Me.Grp_RangeCheck.Name = "Grp_RangeCheck"
        Me.Grp_RangeCheck.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Grp_RangeCheck.Style.BackColorGradientAngle = 90
        Me.Grp_RangeCheck.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Grp_RangeCheck.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_RangeCheck.Style.BorderBottomWidth = 1
        Me.Grp_RangeCheck.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Grp_RangeCheck.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_RangeCheck.Style.BorderLeftWidth = 1
        Me.Grp_RangeCheck.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_RangeCheck.Style.BorderRightWidth = 1
        Me.Grp_RangeCheck.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_RangeCheck.Style.BorderTopWidth = 1
        Me.Grp_RangeCheck.Style.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_RangeCheck.Style.CornerDiameter = 4
        Me.Grp_RangeCheck.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.Grp_RangeCheck.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Grp_RangeCheck.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.Grp_RangeCheck.StyleMouseDown.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_RangeCheck.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Grp_RangeCheck.StyleMouseOver.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_RangeCheck.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Btn_CopytoClip
        '
        Me.Btn_CopytoClip.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_CopytoClip.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.Btn_CopytoClip, "Btn_CopytoClip")
        Me.Btn_CopytoClip.Name = "Btn_CopytoClip"
        '
        'Txt_RangeboxMin
        '
        resources.ApplyResources(Me.Txt_RangeboxMin, "Txt_RangeboxMin")
        Me.Txt_RangeboxMin.Name = "Txt_RangeboxMin"
        Me.Txt_RangeboxMin.ShortcutsEnabled = False
        '
        'Txt_RangeboxMax
        '
        resources.ApplyResources(Me.Txt_RangeboxMax, "Txt_RangeboxMax")
        Me.Txt_RangeboxMax.Name = "Txt_RangeboxMax"
        Me.Txt_RangeboxMax.ShortcutsEnabled = False
        '
        'Txt_Rangebox1
        '
        resources.ApplyResources(Me.Txt_Rangebox1, "Txt_Rangebox1")
        Me.Txt_Rangebox1.Name = "Txt_Rangebox1"
        Me.Txt_Rangebox1.ShortcutsEnabled = False
        '
        'Txt_Rangebox2
        '
        resources.ApplyResources(Me.Txt_Rangebox2, "Txt_Rangebox2")
        Me.Txt_Rangebox2.Name = "Txt_Rangebox2"
        Me.Txt_Rangebox2.ShortcutsEnabled = False
        '
        'Txt_Rangebox3
        '
        resources.ApplyResources(Me.Txt_Rangebox3, "Txt_Rangebox3")
        Me.Txt_Rangebox3.Name = "Txt_Rangebox3"
        Me.Txt_Rangebox3.ShortcutsEnabled = False
        '
        'Txt_Rangebox4
        '
        resources.ApplyResources(Me.Txt_Rangebox4, "Txt_Rangebox4")
        Me.Txt_Rangebox4.Name = "Txt_Rangebox4"
        Me.Txt_Rangebox4.ShortcutsEnabled = False
        '
        'Txt_Rangebox5
        '
        resources.ApplyResources(Me.Txt_Rangebox5, "Txt_Rangebox5")
        Me.Txt_Rangebox5.Name = "Txt_Rangebox5"
        Me.Txt_Rangebox5.ShortcutsEnabled = False
        '
        'Txt_Rangebox6
        '
        resources.ApplyResources(Me.Txt_Rangebox6, "Txt_Rangebox6")
        Me.Txt_Rangebox6.Name = "Txt_Rangebox6"
        Me.Txt_Rangebox6.ShortcutsEnabled = False
        '
        'Txt_Rangebox7
        '
        resources.ApplyResources(Me.Txt_Rangebox7, "Txt_Rangebox7")
        Me.Txt_Rangebox7.Name = "Txt_Rangebox7"
        Me.Txt_Rangebox7.ShortcutsEnabled = False
        '
        'Txt_Rangebox8
        '
        resources.ApplyResources(Me.Txt_Rangebox8, "Txt_Rangebox8")
        Me.Txt_Rangebox8.Name = "Txt_Rangebox8"
        Me.Txt_Rangebox8.ShortcutsEnabled = False
        '
        'Txt_Rangebox9
        '
        resources.ApplyResources(Me.Txt_Rangebox9, "Txt_Rangebox9")
        Me.Txt_Rangebox9.Name = "Txt_Rangebox9"
        Me.Txt_Rangebox9.ShortcutsEnabled = False
        '
        'Txt_Rangebox10
        '
        resources.ApplyResources(Me.Txt_Rangebox10, "Txt_Rangebox10")
        Me.Txt_Rangebox10.Name = "Txt_Rangebox10"
        Me.Txt_Rangebox10.ShortcutsEnabled = False
        '
        'Btn_AutoMinMax
        '
        Me.Btn_AutoMinMax.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_AutoMinMax.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.Btn_AutoMinMax, "Btn_AutoMinMax")
        Me.Btn_AutoMinMax.Name = "Btn_AutoMinMax"
        '
        'Btn_AutoRange
        '
        Me.Btn_AutoRange.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_AutoRange.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.Btn_AutoRange, "Btn_AutoRange")
        Me.Btn_AutoRange.Name = "Btn_AutoRange"
        '
        'Lbl_MinValue
        '
        resources.ApplyResources(Me.Lbl_MinValue, "Lbl_MinValue")
        Me.Lbl_MinValue.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_MinValue.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Lbl_MinValue.Name = "Lbl_MinValue"
        '
        'Lbl_MaxValue
        '
        resources.ApplyResources(Me.Lbl_MaxValue, "Lbl_MaxValue")
        Me.Lbl_MaxValue.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_MaxValue.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Lbl_MaxValue.Name = "Lbl_MaxValue"
        '
        'Lbl_ThickLegand3
        '
        resources.ApplyResources(Me.Lbl_ThickLegand3, "Lbl_ThickLegand3")
        Me.Lbl_ThickLegand3.Name = "Lbl_ThickLegand3"
        '
        'Pic_ThickLegend3
        '
        Me.Pic_ThickLegend3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.Pic_ThickLegend3, "Pic_ThickLegend3")
        Me.Pic_ThickLegend3.Name = "Pic_ThickLegend3"
        Me.Pic_ThickLegend3.TabStop = False
        '
        'Lbl_ThickLegand2
        '
        resources.ApplyResources(Me.Lbl_ThickLegand2, "Lbl_ThickLegand2")
        Me.Lbl_ThickLegand2.Name = "Lbl_ThickLegand2"
        '
        'Pic_ThickLegend2
        '
        Me.Pic_ThickLegend2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Pic_ThickLegend2, "Pic_ThickLegend2")
        Me.Pic_ThickLegend2.Name = "Pic_ThickLegend2"
        Me.Pic_ThickLegend2.TabStop = False
        '
        'Lbl_ThinknessLegand1
        '
        resources.ApplyResources(Me.Lbl_ThinknessLegand1, "Lbl_ThinknessLegand1")
        Me.Lbl_ThinknessLegand1.Name = "Lbl_ThinknessLegand1"
        '
        'Pic_ThickLegend1
        '
        Me.Pic_ThickLegend1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.Pic_ThickLegend1, "Pic_ThickLegend1")
        Me.Pic_ThickLegend1.Name = "Pic_ThickLegend1"
        Me.Pic_ThickLegend1.TabStop = False
        '
        'GrdView_Thicknesses
        '
        Me.GrdView_Thicknesses.AllowUserToAddRows = False
        Me.GrdView_Thicknesses.AllowUserToDeleteRows = False
        Me.GrdView_Thicknesses.AllowUserToResizeColumns = False
        Me.GrdView_Thicknesses.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader
        Me.GrdView_Thicknesses.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdView_Thicknesses.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.GrdView_Thicknesses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdView_Thicknesses.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdView_Thicknesses.DefaultCellStyle = DataGridViewCellStyle8
        Me.GrdView_Thicknesses.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.GrdView_Thicknesses.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        resources.ApplyResources(Me.GrdView_Thicknesses, "GrdView_Thicknesses")
        Me.GrdView_Thicknesses.Name = "GrdView_Thicknesses"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdView_Thicknesses.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.GrdView_Thicknesses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        '
        'Dlg_OpenInspectionPlan
        '
        resources.ApplyResources(Me.Dlg_OpenInspectionPlan, "Dlg_OpenInspectionPlan")
        '
        'Dlg_SaveInspectionData
        '
        resources.ApplyResources(Me.Dlg_SaveInspectionData, "Dlg_SaveInspectionData")
        '
        'Dlg_OpenSipFile
        '
        resources.ApplyResources(Me.Dlg_OpenSipFile, "Dlg_OpenSipFile")
        '
        'Dlg_SaveToExcel
        '
        resources.ApplyResources(Me.Dlg_SaveToExcel, "Dlg_SaveToExcel")
        '
        'Dlg_SaveBFLFile
        '
        resources.ApplyResources(Me.Dlg_SaveBFLFile, "Dlg_SaveBFLFile")
        '
        'CtxMenu_GridRight
        '
        Me.CtxMenu_GridRight.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyGridToClipboardToolStripMenuItem, Me.ExportToExcelToolStripMenuItem})
        Me.CtxMenu_GridRight.Name = "CtxMenu_GridRight"
        resources.ApplyResources(Me.CtxMenu_GridRight, "CtxMenu_GridRight")
        '
        'CopyGridToClipboardToolStripMenuItem
        '
        Me.CopyGridToClipboardToolStripMenuItem.Name = "CopyGridToClipboardToolStripMenuItem"
        resources.ApplyResources(Me.CopyGridToClipboardToolStripMenuItem, "CopyGridToClipboardToolStripMenuItem")
        '
        'ExportToExcelToolStripMenuItem
        '
        Me.ExportToExcelToolStripMenuItem.Name = "ExportToExcelToolStripMenuItem"
        resources.ApplyResources(Me.ExportToExcelToolStripMenuItem, "ExportToExcelToolStripMenuItem")
        '
        'Ctx_MakeBNL
        '
        Me.Ctx_MakeBNL.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportAllPlansToBNLFormatToolStripMenuItem})
        Me.Ctx_MakeBNL.Name = "Ctx_MakeBNL"
        resources.ApplyResources(Me.Ctx_MakeBNL, "Ctx_MakeBNL")
        '
        'ExportAllPlansToBNLFormatToolStripMenuItem
        '
        Me.ExportAllPlansToBNLFormatToolStripMenuItem.Name = "ExportAllPlansToBNLFormatToolStripMenuItem"
        resources.ApplyResources(Me.ExportAllPlansToBNLFormatToolStripMenuItem, "ExportAllPlansToBNLFormatToolStripMenuItem")
        '
        'Frm_AdvThicknessDataView
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Pnl_background)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AdvThicknessDataView"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Pnl_background.ResumeLayout(False)
        Me.Grp_ScanDetails.ResumeLayout(False)
        CType(Me.Pic_AlogViewPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_BScanViewPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_Calibration.ResumeLayout(False)
        Me.Grp_Excel.ResumeLayout(False)
        Me.Grp_Loaded.ResumeLayout(False)
        CType(Me.Trv_Plans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_FBLConver.ResumeLayout(False)
        CType(Me.Flx_ThicknessData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_MeasurmentGrid.ResumeLayout(False)
        Me.Grp_MeasurmentGrid.PerformLayout()
        Me.Grp_RangeCheck.ResumeLayout(False)
        Me.Grp_RangeCheck.PerformLayout()
        CType(Me.Pic_ThickLegend3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_ThickLegend2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_ThickLegend1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdView_Thicknesses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CtxMenu_GridRight.ResumeLayout(False)
        Me.Ctx_MakeBNL.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
