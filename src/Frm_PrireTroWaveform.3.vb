Option Explicit On
''''Delcare Start of Waveform Waveform DLL
Partial Public Class Frm_PrireTroWaveform
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_PrireTroWaveform))
        Me.ILT_Selected = New System.Windows.Forms.ImageList(Me.components)
        Me.Pnl_Waveform = New DevComponents.DotNetBar.PanelEx()
        Me.Btn_Download = New DevComponents.DotNetBar.ButtonX()
        Me.Lbl_ActiveText = New System.Windows.Forms.Label()
        Me.Pic_ViewPort5 = New System.Windows.Forms.PictureBox()
        Me.Pic_ViewPort4 = New System.Windows.Forms.PictureBox()
        Me.Pic_ViewPort3 = New System.Windows.Forms.PictureBox()
        Me.Pic_ViewPort2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Tab_CalibrationData = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Txt_Notes3 = New System.Windows.Forms.TextBox()
        Me.Txt_Notes2 = New System.Windows.Forms.TextBox()
        Me.Txt_Notes1 = New System.Windows.Forms.TextBox()
        Me.Txt_Probe = New System.Windows.Forms.TextBox()
        Me.Txt_Location = New System.Windows.Forms.TextBox()
        Me.Txt_OperName = New System.Windows.Forms.TextBox()
        Me.Txt_Label = New System.Windows.Forms.TextBox()
        Me.Lbl_Notes = New System.Windows.Forms.Label()
        Me.Lbl_Probe = New System.Windows.Forms.Label()
        Me.Lbl_Location = New System.Windows.Forms.Label()
        Me.Lbl_OperName = New System.Windows.Forms.Label()
        Me.Lbl_label = New System.Windows.Forms.Label()
        Me.TAB_NOTES = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Lbl_AVGRefType = New System.Windows.Forms.Label()
        Me.Lbl_AVGRefType_Name = New System.Windows.Forms.Label()
        Me.Lbl_AVGTrigger = New System.Windows.Forms.Label()
        Me.Lbl_AVGTrigger_Name = New System.Windows.Forms.Label()
        Me.Lbl_AVGRefPoint = New System.Windows.Forms.Label()
        Me.Lbl_AVGTLoss = New System.Windows.Forms.Label()
        Me.Lbl_AVGTLoss_Name = New System.Windows.Forms.Label()
        Me.Lbl_AVGTBVel = New System.Windows.Forms.Label()
        Me.Lbl_AVGRefSize = New System.Windows.Forms.Label()
        Me.Lbl_AVGRefSize_Name = New System.Windows.Forms.Label()
        Me.Lbl_AVGTBVel_Name = New System.Windows.Forms.Label()
        Me.Lbl_RefPoint_Name = New System.Windows.Forms.Label()
        Me.Lbl_AVGERS = New System.Windows.Forms.Label()
        Me.Lbl_AVGMattDB = New System.Windows.Forms.Label()
        Me.Lbl_AVGMattDB_Name = New System.Windows.Forms.Label()
        Me.Lbl_AVGERS_Name = New System.Windows.Forms.Label()
        Me.Lbl_AVGMode_Name = New System.Windows.Forms.Label()
        Me.Lbl_AVGFrequency = New System.Windows.Forms.Label()
        Me.Lbl_AVGFrequency_Name = New System.Windows.Forms.Label()
        Me.Lbl_AVGMode = New System.Windows.Forms.Label()
        Me.TAB_AVG = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Lbl_Height = New System.Windows.Forms.Label()
        Me.Lbl_Xoff = New System.Windows.Forms.Label()
        Me.Lbl_Distance = New System.Windows.Forms.Label()
        Me.Lbl_Height_Name = New System.Windows.Forms.Label()
        Me.Lbl_Angle = New System.Windows.Forms.Label()
        Me.Lbl_Distance_Name = New System.Windows.Forms.Label()
        Me.Lbl_TMin = New System.Windows.Forms.Label()
        Me.Lbl_Hud = New System.Windows.Forms.Label()
        Me.Lbl_Thick = New System.Windows.Forms.Label()
        Me.Lbl_Blank = New System.Windows.Forms.Label()
        Me.Lbl_Trig_mode = New System.Windows.Forms.Label()
        Me.Lbl_MeasMode = New System.Windows.Forms.Label()
        Me.Lbl_Xoff_Name = New System.Windows.Forms.Label()
        Me.Lbl_TMin_Name = New System.Windows.Forms.Label()
        Me.Lbl_Angle_Name = New System.Windows.Forms.Label()
        Me.Lbl_Hud_Name = New System.Windows.Forms.Label()
        Me.Lbl_Thick_Name = New System.Windows.Forms.Label()
        Me.Lbl_Trig_Mode_Name = New System.Windows.Forms.Label()
        Me.Lbl_Blank_Name = New System.Windows.Forms.Label()
        Me.Lbl_MeasMode_Name = New System.Windows.Forms.Label()
        Me.TAB_MEA = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel9 = New DevComponents.DotNetBar.TabControlPanel()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Lbl_Background_Colour = New System.Windows.Forms.Label()
        Me.Lbl_Trace_Colour = New System.Windows.Forms.Label()
        Me.Lbl_Background_Colour_Name = New System.Windows.Forms.Label()
        Me.Lbl_Trace_Colour_Name = New System.Windows.Forms.Label()
        Me.Lbl_Text_Colour_Name = New System.Windows.Forms.Label()
        Me.Lbl_Graticle_Name = New System.Windows.Forms.Label()
        Me.Lbl_Graticle = New System.Windows.Forms.Label()
        Me.Lbl_Brightness = New System.Windows.Forms.Label()
        Me.Lbl_Brightness_Name = New System.Windows.Forms.Label()
        Me.Lbl_Screen_Type_Name = New System.Windows.Forms.Label()
        Me.Lbl_Colour_Colour = New System.Windows.Forms.Label()
        Me.Lbl_Screen_Type = New System.Windows.Forms.Label()
        Me.Lbl_Text_Colour = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Lbl_Utils_Smooth = New System.Windows.Forms.Label()
        Me.Lbl_Utils_Smooth_Name = New System.Windows.Forms.Label()
        Me.Lbl_Units_Alarm_Name = New System.Windows.Forms.Label()
        Me.Lbl_Units_Alarm = New System.Windows.Forms.Label()
        Me.Lbl_Utils_Units_Name = New System.Windows.Forms.Label()
        Me.Lbl_Utils_Click = New System.Windows.Forms.Label()
        Me.Lbl_Utils_Click_Name = New System.Windows.Forms.Label()
        Me.Lbl_Utils_Units = New System.Windows.Forms.Label()
        Me.TabItem4 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.GrpBox_Gate1 = New System.Windows.Forms.GroupBox()
        Me.Lbl_G1_Stop = New System.Windows.Forms.Label()
        Me.Lbl_G1_Start = New System.Windows.Forms.Label()
        Me.Lbl_G1_Level = New System.Windows.Forms.Label()
        Me.Lbl_G1_State = New System.Windows.Forms.Label()
        Me.Lbl_G1Stop_Name = New System.Windows.Forms.Label()
        Me.Lbl_G1_Start_Name = New System.Windows.Forms.Label()
        Me.Lbl_G1Level_Name = New System.Windows.Forms.Label()
        Me.Lbl_G1State_Name = New System.Windows.Forms.Label()
        Me.GrpBox_GateIFT = New System.Windows.Forms.GroupBox()
        Me.Lbl_IFT_Stop = New System.Windows.Forms.Label()
        Me.Lbl_IFTStop_Name = New System.Windows.Forms.Label()
        Me.Lbl_IFT_Start = New System.Windows.Forms.Label()
        Me.Lbl_IFT_Start_Name = New System.Windows.Forms.Label()
        Me.Lbl_IFT_Level = New System.Windows.Forms.Label()
        Me.Lbl_IFTLevel_Name = New System.Windows.Forms.Label()
        Me.Lbl_IFT_State = New System.Windows.Forms.Label()
        Me.Lbl_IFTState_Name = New System.Windows.Forms.Label()
        Me.GrpBox_Gate2 = New System.Windows.Forms.GroupBox()
        Me.Lbl_G2_Stop = New System.Windows.Forms.Label()
        Me.Lbl_G2Stop_Name = New System.Windows.Forms.Label()
        Me.Lbl_G2_Start = New System.Windows.Forms.Label()
        Me.Lbl_G2_Start_Name = New System.Windows.Forms.Label()
        Me.Lbl_G2_Level = New System.Windows.Forms.Label()
        Me.Lbl_G2Level_Name = New System.Windows.Forms.Label()
        Me.Lbl_G2_State = New System.Windows.Forms.Label()
        Me.Lbl_G2State_Name = New System.Windows.Forms.Label()
        Me.TAB_GATES = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel10 = New DevComponents.DotNetBar.TabControlPanel()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Lbl_BEAAttenuation_Name = New System.Windows.Forms.Label()
        Me.Lbl_BEAAttenuation = New System.Windows.Forms.Label()
        Me.Lbl_BEAStartPos = New System.Windows.Forms.Label()
        Me.Lbl_BEAStartPos_Name = New System.Windows.Forms.Label()
        Me.Lbl_BEAMode_Name = New System.Windows.Forms.Label()
        Me.Lbl_BEAMode = New System.Windows.Forms.Label()
        Me.TAB_BEA = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel8 = New DevComponents.DotNetBar.TabControlPanel()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Lbl_AGC_Height = New System.Windows.Forms.Label()
        Me.Lbl_AGC_Height_Name = New System.Windows.Forms.Label()
        Me.Lbl_AGC_Mode_Name = New System.Windows.Forms.Label()
        Me.Lbl_AGC_Mode = New System.Windows.Forms.Label()
        Me.TAB_AGC = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel11 = New DevComponents.DotNetBar.TabControlPanel()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Lbl_TCGRefGain = New System.Windows.Forms.Label()
        Me.Lbl_TCGRange_Name = New System.Windows.Forms.Label()
        Me.Lbl_TCGRefGain_Name = New System.Windows.Forms.Label()
        Me.Lbl_TCG_Mode = New System.Windows.Forms.Label()
        Me.Lbl_TCG_CurveSelect = New System.Windows.Forms.Label()
        Me.Lbl_TCGDelay_Name = New System.Windows.Forms.Label()
        Me.Lbl_TCG_CurveSelect_Name = New System.Windows.Forms.Label()
        Me.Lbl_TCGDelay = New System.Windows.Forms.Label()
        Me.Lbl_TCG_Mode_Name = New System.Windows.Forms.Label()
        Me.Lbl_TCGRange = New System.Windows.Forms.Label()
        Me.TAB_TCG = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel7 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Grp_AWS = New System.Windows.Forms.GroupBox()
        Me.Lbl_IndRatng = New System.Windows.Forms.Label()
        Me.Lbl_AWS_IndLevel_Name = New System.Windows.Forms.Label()
        Me.Lbl_AWS_IndRating_Name = New System.Windows.Forms.Label()
        Me.Lbl_AWS_Mode = New System.Windows.Forms.Label()
        Me.Lbl_AWS_AttenFactor = New System.Windows.Forms.Label()
        Me.Lbl_AWS_Ref_Name = New System.Windows.Forms.Label()
        Me.LBL_AWS_AttFactor = New System.Windows.Forms.Label()
        Me.Lbl_AWS_Ref = New System.Windows.Forms.Label()
        Me.Lbl_AWS_Mode_Name = New System.Windows.Forms.Label()
        Me.Lbl_IndLevel = New System.Windows.Forms.Label()
        Me.TAB_AWS = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel14 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Grp_DAC = New System.Windows.Forms.GroupBox()
        Me.Lbl_DAC_RefGain = New System.Windows.Forms.Label()
        Me.Lbl_DAC_REFGain_Name = New System.Windows.Forms.Label()
        Me.Lbl_DAC_Range = New System.Windows.Forms.Label()
        Me.Lbl_DAC_Delay = New System.Windows.Forms.Label()
        Me.Lbl_DAC_Delay_Name = New System.Windows.Forms.Label()
        Me.Lbl_DACRange = New System.Windows.Forms.Label()
        Me.Lbl_DACTrigger_Name = New System.Windows.Forms.Label()
        Me.Lbl_DAC_Trigger = New System.Windows.Forms.Label()
        Me.Lbl_DACMode_Name = New System.Windows.Forms.Label()
        Me.Lbl_DAC_CurveSelect = New System.Windows.Forms.Label()
        Me.Lbl_CurveSelect_Name = New System.Windows.Forms.Label()
        Me.Lbl_DAC_Mode = New System.Windows.Forms.Label()
        Me.TAB_DAC = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.CAL_GroupBox = New System.Windows.Forms.GroupBox()
        Me.Lbl_Contour = New System.Windows.Forms.Label()
        Me.Lbl_Reject = New System.Windows.Forms.Label()
        Me.Lbl_Detect = New System.Windows.Forms.Label()
        Me.Lbl_Freq = New System.Windows.Forms.Label()
        Me.Lbl_Contour_Name = New System.Windows.Forms.Label()
        Me.Lbl_Frequency_Name = New System.Windows.Forms.Label()
        Me.Lbl_Detect_Name = New System.Windows.Forms.Label()
        Me.Lbl_Reject_Name = New System.Windows.Forms.Label()
        Me.Lbl_RefGain = New System.Windows.Forms.Label()
        Me.Lbl_Velocity = New System.Windows.Forms.Label()
        Me.Lbl_Gain = New System.Windows.Forms.Label()
        Me.Lbl_Zero = New System.Windows.Forms.Label()
        Me.Lbl_Delay = New System.Windows.Forms.Label()
        Me.Lbl_Range = New System.Windows.Forms.Label()
        Me.Lbl_Range_Name = New System.Windows.Forms.Label()
        Me.Lbl_RefGain_Name = New System.Windows.Forms.Label()
        Me.Lbl_Delay_Name = New System.Windows.Forms.Label()
        Me.Lbl_Gain_Name = New System.Windows.Forms.Label()
        Me.Lbl_Velocity_Name = New System.Windows.Forms.Label()
        Me.Lbl_Zero_Name = New System.Windows.Forms.Label()
        Me.TAB_CAL = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel13 = New DevComponents.DotNetBar.TabControlPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Lbl_TXPRFMax = New System.Windows.Forms.Label()
        Me.Lbl_TXPRFMax_Name = New System.Windows.Forms.Label()
        Me.Lbl_Type = New System.Windows.Forms.Label()
        Me.Lbl_Edge = New System.Windows.Forms.Label()
        Me.Lbl_Volts = New System.Windows.Forms.Label()
        Me.Lbl_TxWidth = New System.Windows.Forms.Label()
        Me.Lbl_Type_Name = New System.Windows.Forms.Label()
        Me.Lbl_Volts_Name = New System.Windows.Forms.Label()
        Me.Lbl_Edge_Name = New System.Windows.Forms.Label()
        Me.lbl_TxWidth_Name = New System.Windows.Forms.Label()
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel12 = New DevComponents.DotNetBar.TabControlPanel()
        Me.API_GroupBox = New System.Windows.Forms.GroupBox()
        Me.Lbl_API_DepthR = New System.Windows.Forms.Label()
        Me.Lbl_API_Dr_Label = New System.Windows.Forms.Label()
        Me.Lbl_API_KFactor_Label = New System.Windows.Forms.Label()
        Me.LBL_API_KFactor = New System.Windows.Forms.Label()
        Me.Lbl_API_DepthI = New System.Windows.Forms.Label()
        Me.Lbl_API_Di_Label = New System.Windows.Forms.Label()
        Me.Lbl_API_Mode_Label = New System.Windows.Forms.Label()
        Me.LBL_API_MODE = New System.Windows.Forms.Label()
        Me.Tab_API = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.Ctx_Clipboard = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CtxMenu_ClipboardAlog = New System.Windows.Forms.ToolStripMenuItem()
        Me.Pnl_Waveform.SuspendLayout()
        CType(Me.Pic_ViewPort5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_ViewPort4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_ViewPort3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_ViewPort2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tab_CalibrationData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_CalibrationData.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.TabControlPanel6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabControlPanel9.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.GrpBox_Gate1.SuspendLayout()
        Me.GrpBox_GateIFT.SuspendLayout()
        Me.GrpBox_Gate2.SuspendLayout()
        Me.TabControlPanel10.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabControlPanel8.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabControlPanel11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabControlPanel7.SuspendLayout()
        Me.Grp_AWS.SuspendLayout()
        Me.TabControlPanel14.SuspendLayout()
        Me.Grp_DAC.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.CAL_GroupBox.SuspendLayout()
        Me.TabControlPanel13.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControlPanel12.SuspendLayout()
        Me.API_GroupBox.SuspendLayout()
        Me.Ctx_Clipboard.SuspendLayout()
        Me.SuspendLayout()
        '
        'ILT_Selected
        '
        Me.ILT_Selected.ImageStream = CType(resources.GetObject("ILT_Selected.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ILT_Selected.TransparentColor = System.Drawing.Color.Transparent
        Me.ILT_Selected.Images.SetKeyName(0, "Empty.png")
        Me.ILT_Selected.Images.SetKeyName(1, "Tips.png")
        '
        'Pnl_Waveform
        '
        Me.Pnl_Waveform.AccessibleDescription = Nothing
        Me.Pnl_Waveform.AccessibleName = Nothing
        resources.ApplyResources(Me.Pnl_Waveform, "Pnl_Waveform")
        Me.Pnl_Waveform.CanvasColor = System.Drawing.SystemColors.Control
        Me.Pnl_Waveform.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Pnl_Waveform.Controls.Add(Me.Btn_Download)
        Me.Pnl_Waveform.Controls.Add(Me.Lbl_ActiveText)
        Me.Pnl_Waveform.Controls.Add(Me.Pic_ViewPort5)
        Me.Pnl_Waveform.Controls.Add(Me.Pic_ViewPort4)
        Me.Pnl_Waveform.Controls.Add(Me.Pic_ViewPort3)
        Me.Pnl_Waveform.Controls.Add(Me.Pic_ViewPort2)
        Me.Pnl_Waveform.Controls.Add(Me.PictureBox1)
        Me.Pnl_Waveform.Controls.Add(Me.Tab_CalibrationData)
        Me.Pnl_Waveform.Font = Nothing
        Me.Pnl_Waveform.Name = "Pnl_Waveform"
        Me.Pnl_Waveform.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Pnl_Waveform.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.Pnl_Waveform.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.Pnl_Waveform.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Pnl_Waveform.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.Pnl_Waveform.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Pnl_Waveform.Style.GradientAngle = 90
        '
        'Btn_Download
        '
        Me.Btn_Download.AccessibleDescription = Nothing
        Me.Btn_Download.AccessibleName = Nothing
        Me.Btn_Download.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.Btn_Download, "Btn_Download")
        Me.Btn_Download.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.Btn_Download.CommandParameter = Nothing
        Me.Btn_Download.Image = My.Resources.Resources.FalconToolbar
        Me.Btn_Download.ImageFixedSize = New System.Drawing.Size(64, 64)
        Me.Btn_Download.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.Btn_Download.Name = "Btn_Download"
        '
        'Lbl_ActiveText
        '
        Me.Lbl_ActiveText.AccessibleDescription = Nothing
        Me.Lbl_ActiveText.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_ActiveText, "Lbl_ActiveText")
        Me.Lbl_ActiveText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_ActiveText.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Lbl_ActiveText.Name = "Lbl_ActiveText"
        '
        'Pic_ViewPort5
        '
        Me.Pic_ViewPort5.AccessibleDescription = Nothing
        Me.Pic_ViewPort5.AccessibleName = Nothing
        resources.ApplyResources(Me.Pic_ViewPort5, "Pic_ViewPort5")
        Me.Pic_ViewPort5.BackColor = System.Drawing.Color.White
        Me.Pic_ViewPort5.BackgroundImage = Nothing
        Me.Pic_ViewPort5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic_ViewPort5.Font = Nothing
        Me.Pic_ViewPort5.ImageLocation = Nothing
        Me.Pic_ViewPort5.Name = "Pic_ViewPort5"
        Me.Pic_ViewPort5.TabStop = False
        '
        'Pic_ViewPort4
        '
        Me.Pic_ViewPort4.AccessibleDescription = Nothing
        Me.Pic_ViewPort4.AccessibleName = Nothing
        resources.ApplyResources(Me.Pic_ViewPort4, "Pic_ViewPort4")
        Me.Pic_ViewPort4.BackColor = System.Drawing.Color.White
        Me.Pic_ViewPort4.BackgroundImage = Nothing
        Me.Pic_ViewPort4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic_ViewPort4.Font = Nothing
        Me.Pic_ViewPort4.ImageLocation = Nothing
        Me.Pic_ViewPort4.Name = "Pic_ViewPort4"
        Me.Pic_ViewPort4.TabStop = False
        '
        'Pic_ViewPort3
        '
        Me.Pic_ViewPort3.AccessibleDescription = Nothing
        Me.Pic_ViewPort3.AccessibleName = Nothing
        resources.ApplyResources(Me.Pic_ViewPort3, "Pic_ViewPort3")
        Me.Pic_ViewPort3.BackColor = System.Drawing.Color.White
        Me.Pic_ViewPort3.BackgroundImage = Nothing
        Me.Pic_ViewPort3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic_ViewPort3.Font = Nothing
        Me.Pic_ViewPort3.ImageLocation = Nothing
        Me.Pic_ViewPort3.Name = "Pic_ViewPort3"
        Me.Pic_ViewPort3.TabStop = False
        '
        'Pic_ViewPort2
        '
        Me.Pic_ViewPort2.AccessibleDescription = Nothing
        Me.Pic_ViewPort2.AccessibleName = Nothing
        resources.ApplyResources(Me.Pic_ViewPort2, "Pic_ViewPort2")
        Me.Pic_ViewPort2.BackColor = System.Drawing.Color.White
        Me.Pic_ViewPort2.BackgroundImage = Nothing
        Me.Pic_ViewPort2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic_ViewPort2.Font = Nothing
        Me.Pic_ViewPort2.ImageLocation = Nothing
        Me.Pic_ViewPort2.Name = "Pic_ViewPort2"
        Me.Pic_ViewPort2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleDescription = Nothing
        Me.PictureBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImage = Nothing
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Font = Nothing
        Me.PictureBox1.ImageLocation = Nothing
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Tab_CalibrationData
        '
        Me.Tab_CalibrationData.AccessibleDescription = Nothing
        Me.Tab_CalibrationData.AccessibleName = Nothing
        resources.ApplyResources(Me.Tab_CalibrationData, "Tab_CalibrationData")
        Me.Tab_CalibrationData.BackColor = System.Drawing.Color.Transparent
        Me.Tab_CalibrationData.BackgroundImage = Nothing
        Me.Tab_CalibrationData.CanReorderTabs = True
        Me.Tab_CalibrationData.ColorScheme.TabBackground = System.Drawing.Color.Transparent
        Me.Tab_CalibrationData.ColorScheme.TabBackground2 = System.Drawing.Color.Transparent
        Me.Tab_CalibrationData.ColorScheme.TabBackgroundGradientAngle = 0
        Me.Tab_CalibrationData.ColorScheme.TabItemBackgroundColorBlend.AddRange(New DevComponents.DotNetBar.BackgroundColorBlend() {New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(249, Byte), Integer)), 0.0!), New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(248, Byte), Integer)), 0.45!), New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(245, Byte), Integer)), 0.45!), New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(247, Byte), Integer)), 1.0!)})
        Me.Tab_CalibrationData.ColorScheme.TabItemHotBackgroundColorBlend.AddRange(New DevComponents.DotNetBar.BackgroundColorBlend() {New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(235, Byte), Integer)), 0.0!), New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(168, Byte), Integer)), 0.45!), New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(89, Byte), Integer)), 0.45!), New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(141, Byte), Integer)), 1.0!)})
        Me.Tab_CalibrationData.ColorScheme.TabItemSelectedBackgroundColorBlend.AddRange(New DevComponents.DotNetBar.BackgroundColorBlend() {New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.White, 0.0!), New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer)), 0.45!), New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer)), 0.45!), New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer)), 1.0!)})
        Me.Tab_CalibrationData.ColorScheme.TabItemSelectedBorder = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Tab_CalibrationData.ColorScheme.TabPanelBackground2 = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Tab_CalibrationData.ColorScheme.TabPanelBorder = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel1)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel9)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel3)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel5)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel6)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel10)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel8)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel11)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel7)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel14)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel2)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel13)
        Me.Tab_CalibrationData.Controls.Add(Me.TabControlPanel12)
        Me.Tab_CalibrationData.Font = Nothing
        Me.Tab_CalibrationData.Name = "Tab_CalibrationData"
        Me.Tab_CalibrationData.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Tab_CalibrationData.SelectedTabIndex = 5
        Me.Tab_CalibrationData.Style = DevComponents.DotNetBar.eTabStripStyle.Office2007Document
        Me.Tab_CalibrationData.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.Tab_CalibrationData.Tabs.Add(Me.TAB_NOTES)
        Me.Tab_CalibrationData.Tabs.Add(Me.TAB_CAL)
        Me.Tab_CalibrationData.Tabs.Add(Me.TabItem1)
        Me.Tab_CalibrationData.Tabs.Add(Me.TAB_MEA)
        Me.Tab_CalibrationData.Tabs.Add(Me.TAB_GATES)
        Me.Tab_CalibrationData.Tabs.Add(Me.TAB_AVG)
        Me.Tab_CalibrationData.Tabs.Add(Me.TAB_DAC)
        Me.Tab_CalibrationData.Tabs.Add(Me.TAB_AWS)
        Me.Tab_CalibrationData.Tabs.Add(Me.TAB_AGC)
        Me.Tab_CalibrationData.Tabs.Add(Me.TAB_TCG)
        Me.Tab_CalibrationData.Tabs.Add(Me.TabItem4)
        Me.Tab_CalibrationData.Tabs.Add(Me.TAB_BEA)
        Me.Tab_CalibrationData.Tabs.Add(Me.Tab_API)
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.AccessibleDescription = Nothing
        Me.TabControlPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel1, "TabControlPanel1")
        Me.TabControlPanel1.Controls.Add(Me.Txt_Notes3)
        Me.TabControlPanel1.Controls.Add(Me.Txt_Notes2)
        Me.TabControlPanel1.Controls.Add(Me.Txt_Notes1)
        Me.TabControlPanel1.Controls.Add(Me.Txt_Probe)
        Me.TabControlPanel1.Controls.Add(Me.Txt_Location)
        Me.TabControlPanel1.Controls.Add(Me.Txt_OperName)
        Me.TabControlPanel1.Controls.Add(Me.Txt_Label)
        Me.TabControlPanel1.Controls.Add(Me.Lbl_Notes)
        Me.TabControlPanel1.Controls.Add(Me.Lbl_Probe)
        Me.TabControlPanel1.Controls.Add(Me.Lbl_Location)
        Me.TabControlPanel1.Controls.Add(Me.Lbl_OperName)
        Me.TabControlPanel1.Controls.Add(Me.Lbl_label)
        Me.TabControlPanel1.Font = Nothing
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabItem = Me.TAB_NOTES
        '
        'Txt_Notes3
        '
        Me.Txt_Notes3.AccessibleDescription = Nothing
        Me.Txt_Notes3.AccessibleName = Nothing
        resources.ApplyResources(Me.Txt_Notes3, "Txt_Notes3")
        Me.Txt_Notes3.BackgroundImage = Nothing
        Me.Txt_Notes3.Font = Nothing
        Me.Txt_Notes3.Name = "Txt_Notes3"
        '
        'Txt_Notes2
        '
        Me.Txt_Notes2.AccessibleDescription = Nothing
        Me.Txt_Notes2.AccessibleName = Nothing
        resources.ApplyResources(Me.Txt_Notes2, "Txt_Notes2")
        Me.Txt_Notes2.BackgroundImage = Nothing
        Me.Txt_Notes2.Font = Nothing
        Me.Txt_Notes2.Name = "Txt_Notes2"
        '
        'Txt_Notes1
        '
        Me.Txt_Notes1.AccessibleDescription = Nothing
        Me.Txt_Notes1.AccessibleName = Nothing
        resources.ApplyResources(Me.Txt_Notes1, "Txt_Notes1")
        Me.Txt_Notes1.BackgroundImage = Nothing
        Me.Txt_Notes1.Font = Nothing
        Me.Txt_Notes1.Name = "Txt_Notes1"
        '
        'Txt_Probe
        '
        Me.Txt_Probe.AccessibleDescription = Nothing
        Me.Txt_Probe.AccessibleName = Nothing
        resources.ApplyResources(Me.Txt_Probe, "Txt_Probe")
        Me.Txt_Probe.BackgroundImage = Nothing
        Me.Txt_Probe.Font = Nothing
        Me.Txt_Probe.Name = "Txt_Probe"
        '
        'Txt_Location
        '
        Me.Txt_Location.AccessibleDescription = Nothing
        Me.Txt_Location.AccessibleName = Nothing
        resources.ApplyResources(Me.Txt_Location, "Txt_Location")
        Me.Txt_Location.BackgroundImage = Nothing
        Me.Txt_Location.Font = Nothing
        Me.Txt_Location.Name = "Txt_Location"
        '
        'Txt_OperName
        '
        Me.Txt_OperName.AccessibleDescription = Nothing
        Me.Txt_OperName.AccessibleName = Nothing
        resources.ApplyResources(Me.Txt_OperName, "Txt_OperName")
        Me.Txt_OperName.BackgroundImage = Nothing
        Me.Txt_OperName.Font = Nothing
        Me.Txt_OperName.Name = "Txt_OperName"
        '
        'Txt_Label
        '
        Me.Txt_Label.AccessibleDescription = Nothing
        Me.Txt_Label.AccessibleName = Nothing
        resources.ApplyResources(Me.Txt_Label, "Txt_Label")
        Me.Txt_Label.BackgroundImage = Nothing
        Me.Txt_Label.Font = Nothing
        Me.Txt_Label.Name = "Txt_Label"
        '
        'Lbl_Notes
        '
        Me.Lbl_Notes.AccessibleDescription = Nothing
        Me.Lbl_Notes.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Notes, "Lbl_Notes")
        Me.Lbl_Notes.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Notes.Font = Nothing
        Me.Lbl_Notes.Name = "Lbl_Notes"
        '
        'Lbl_Probe
        '
        Me.Lbl_Probe.AccessibleDescription = Nothing
        Me.Lbl_Probe.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Probe, "Lbl_Probe")
        Me.Lbl_Probe.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Probe.Font = Nothing
        Me.Lbl_Probe.Name = "Lbl_Probe"
        '
        'Lbl_Location
        '
        Me.Lbl_Location.AccessibleDescription = Nothing
        Me.Lbl_Location.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Location, "Lbl_Location")
        Me.Lbl_Location.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Location.Font = Nothing
        Me.Lbl_Location.Name = "Lbl_Location"
        '
        'Lbl_OperName
        '
        Me.Lbl_OperName.AccessibleDescription = Nothing
        Me.Lbl_OperName.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_OperName, "Lbl_OperName")
        Me.Lbl_OperName.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_OperName.Font = Nothing
        Me.Lbl_OperName.Name = "Lbl_OperName"
        '
        'Lbl_label
        '
        Me.Lbl_label.AccessibleDescription = Nothing
        Me.Lbl_label.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_label, "Lbl_label")
        Me.Lbl_label.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_label.Font = Nothing
        Me.Lbl_label.Name = "Lbl_label"
        '
        'TAB_NOTES
        '
        Me.TAB_NOTES.AttachedControl = Me.TabControlPanel1
        Me.TAB_NOTES.Name = "TAB_NOTES"
        resources.ApplyResources(Me.TAB_NOTES, "TAB_NOTES")
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.AccessibleDescription = Nothing
        Me.TabControlPanel5.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel5, "TabControlPanel5")
        Me.TabControlPanel5.Controls.Add(Me.GroupBox11)
        Me.TabControlPanel5.Font = Nothing
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel5.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel5.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel5.Style.GradientAngle = 90
        Me.TabControlPanel5.TabItem = Me.TAB_AVG
        '
        'GroupBox11
        '
        Me.GroupBox11.AccessibleDescription = Nothing
        Me.GroupBox11.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox11.BackgroundImage = Nothing
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGRefType)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGRefType_Name)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGTrigger)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGTrigger_Name)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGRefPoint)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGTLoss)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGTLoss_Name)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGTBVel)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGRefSize)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGRefSize_Name)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGTBVel_Name)
        Me.GroupBox11.Controls.Add(Me.Lbl_RefPoint_Name)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGERS)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGMattDB)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGMattDB_Name)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGERS_Name)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGMode_Name)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGFrequency)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGFrequency_Name)
        Me.GroupBox11.Controls.Add(Me.Lbl_AVGMode)
        Me.GroupBox11.Font = Nothing
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'Lbl_AVGRefType
        '
        Me.Lbl_AVGRefType.AccessibleDescription = Nothing
        Me.Lbl_AVGRefType.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGRefType, "Lbl_AVGRefType")
        Me.Lbl_AVGRefType.Font = Nothing
        Me.Lbl_AVGRefType.Name = "Lbl_AVGRefType"
        '
        'Lbl_AVGRefType_Name
        '
        Me.Lbl_AVGRefType_Name.AccessibleDescription = Nothing
        Me.Lbl_AVGRefType_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGRefType_Name, "Lbl_AVGRefType_Name")
        Me.Lbl_AVGRefType_Name.Font = Nothing
        Me.Lbl_AVGRefType_Name.Name = "Lbl_AVGRefType_Name"
        '
        'Lbl_AVGTrigger
        '
        Me.Lbl_AVGTrigger.AccessibleDescription = Nothing
        Me.Lbl_AVGTrigger.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGTrigger, "Lbl_AVGTrigger")
        Me.Lbl_AVGTrigger.Font = Nothing
        Me.Lbl_AVGTrigger.Name = "Lbl_AVGTrigger"
        '
        'Lbl_AVGTrigger_Name
        '
        Me.Lbl_AVGTrigger_Name.AccessibleDescription = Nothing
        Me.Lbl_AVGTrigger_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGTrigger_Name, "Lbl_AVGTrigger_Name")
        Me.Lbl_AVGTrigger_Name.Font = Nothing
        Me.Lbl_AVGTrigger_Name.Name = "Lbl_AVGTrigger_Name"
        '
        'Lbl_AVGRefPoint
        '
        Me.Lbl_AVGRefPoint.AccessibleDescription = Nothing
        Me.Lbl_AVGRefPoint.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGRefPoint, "Lbl_AVGRefPoint")
        Me.Lbl_AVGRefPoint.Font = Nothing
        Me.Lbl_AVGRefPoint.Name = "Lbl_AVGRefPoint"
        '
        'Lbl_AVGTLoss
        '
        Me.Lbl_AVGTLoss.AccessibleDescription = Nothing
        Me.Lbl_AVGTLoss.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGTLoss, "Lbl_AVGTLoss")
        Me.Lbl_AVGTLoss.Font = Nothing
        Me.Lbl_AVGTLoss.Name = "Lbl_AVGTLoss"
        '
        'Lbl_AVGTLoss_Name
        '
        Me.Lbl_AVGTLoss_Name.AccessibleDescription = Nothing
        Me.Lbl_AVGTLoss_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGTLoss_Name, "Lbl_AVGTLoss_Name")
        Me.Lbl_AVGTLoss_Name.Font = Nothing
        Me.Lbl_AVGTLoss_Name.Name = "Lbl_AVGTLoss_Name"
        '
        'Lbl_AVGTBVel
        '
        Me.Lbl_AVGTBVel.AccessibleDescription = Nothing
        Me.Lbl_AVGTBVel.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGTBVel, "Lbl_AVGTBVel")
        Me.Lbl_AVGTBVel.Font = Nothing
        Me.Lbl_AVGTBVel.Name = "Lbl_AVGTBVel"
        '
        'Lbl_AVGRefSize
        '
        Me.Lbl_AVGRefSize.AccessibleDescription = Nothing
        Me.Lbl_AVGRefSize.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGRefSize, "Lbl_AVGRefSize")
        Me.Lbl_AVGRefSize.Font = Nothing
        Me.Lbl_AVGRefSize.Name = "Lbl_AVGRefSize"
        '
        'Lbl_AVGRefSize_Name
        '
        Me.Lbl_AVGRefSize_Name.AccessibleDescription = Nothing
        Me.Lbl_AVGRefSize_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGRefSize_Name, "Lbl_AVGRefSize_Name")
        Me.Lbl_AVGRefSize_Name.Font = Nothing
        Me.Lbl_AVGRefSize_Name.Name = "Lbl_AVGRefSize_Name"
        '
        'Lbl_AVGTBVel_Name
        '
        Me.Lbl_AVGTBVel_Name.AccessibleDescription = Nothing
        Me.Lbl_AVGTBVel_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGTBVel_Name, "Lbl_AVGTBVel_Name")
        Me.Lbl_AVGTBVel_Name.Font = Nothing
        Me.Lbl_AVGTBVel_Name.Name = "Lbl_AVGTBVel_Name"
        '
        'Lbl_RefPoint_Name
        '
        Me.Lbl_RefPoint_Name.AccessibleDescription = Nothing
        Me.Lbl_RefPoint_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_RefPoint_Name, "Lbl_RefPoint_Name")
        Me.Lbl_RefPoint_Name.Font = Nothing
        Me.Lbl_RefPoint_Name.Name = "Lbl_RefPoint_Name"
        '
        'Lbl_AVGERS
        '
        Me.Lbl_AVGERS.AccessibleDescription = Nothing
        Me.Lbl_AVGERS.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGERS, "Lbl_AVGERS")
        Me.Lbl_AVGERS.Font = Nothing
        Me.Lbl_AVGERS.Name = "Lbl_AVGERS"
        '
        'Lbl_AVGMattDB
        '
        Me.Lbl_AVGMattDB.AccessibleDescription = Nothing
        Me.Lbl_AVGMattDB.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGMattDB, "Lbl_AVGMattDB")
        Me.Lbl_AVGMattDB.Font = Nothing
        Me.Lbl_AVGMattDB.Name = "Lbl_AVGMattDB"
        '
        'Lbl_AVGMattDB_Name
        '
        Me.Lbl_AVGMattDB_Name.AccessibleDescription = Nothing
        Me.Lbl_AVGMattDB_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGMattDB_Name, "Lbl_AVGMattDB_Name")
        Me.Lbl_AVGMattDB_Name.Font = Nothing
        Me.Lbl_AVGMattDB_Name.Name = "Lbl_AVGMattDB_Name"
        '
        'Lbl_AVGERS_Name
        '
        Me.Lbl_AVGERS_Name.AccessibleDescription = Nothing
        Me.Lbl_AVGERS_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGERS_Name, "Lbl_AVGERS_Name")
        Me.Lbl_AVGERS_Name.Font = Nothing
        Me.Lbl_AVGERS_Name.Name = "Lbl_AVGERS_Name"
        '
        'Lbl_AVGMode_Name
        '
        Me.Lbl_AVGMode_Name.AccessibleDescription = Nothing
        Me.Lbl_AVGMode_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGMode_Name, "Lbl_AVGMode_Name")
        Me.Lbl_AVGMode_Name.Font = Nothing
        Me.Lbl_AVGMode_Name.Name = "Lbl_AVGMode_Name"
        '
        'Lbl_AVGFrequency
        '
        Me.Lbl_AVGFrequency.AccessibleDescription = Nothing
        Me.Lbl_AVGFrequency.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGFrequency, "Lbl_AVGFrequency")
        Me.Lbl_AVGFrequency.Font = Nothing
        Me.Lbl_AVGFrequency.Name = "Lbl_AVGFrequency"
        '
        'Lbl_AVGFrequency_Name
        '
        Me.Lbl_AVGFrequency_Name.AccessibleDescription = Nothing
        Me.Lbl_AVGFrequency_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGFrequency_Name, "Lbl_AVGFrequency_Name")
        Me.Lbl_AVGFrequency_Name.Font = Nothing
        Me.Lbl_AVGFrequency_Name.Name = "Lbl_AVGFrequency_Name"
        '
        'Lbl_AVGMode
        '
        Me.Lbl_AVGMode.AccessibleDescription = Nothing
        Me.Lbl_AVGMode.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AVGMode, "Lbl_AVGMode")
        Me.Lbl_AVGMode.Font = Nothing
        Me.Lbl_AVGMode.Name = "Lbl_AVGMode"
        '
        'TAB_AVG
        '
        Me.TAB_AVG.AttachedControl = Me.TabControlPanel5
        Me.TAB_AVG.Name = "TAB_AVG"
        resources.ApplyResources(Me.TAB_AVG, "TAB_AVG")
        Me.TAB_AVG.Visible = False
        '
        'TabControlPanel6
        '
        Me.TabControlPanel6.AccessibleDescription = Nothing
        Me.TabControlPanel6.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel6, "TabControlPanel6")
        Me.TabControlPanel6.Controls.Add(Me.GroupBox7)
        Me.TabControlPanel6.Font = Nothing
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel6.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel6.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel6.Style.GradientAngle = 90
        Me.TabControlPanel6.TabItem = Me.TAB_MEA
        '
        'GroupBox7
        '
        Me.GroupBox7.AccessibleDescription = Nothing
        Me.GroupBox7.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.BackgroundImage = Nothing
        Me.GroupBox7.Controls.Add(Me.Lbl_Height)
        Me.GroupBox7.Controls.Add(Me.Lbl_Xoff)
        Me.GroupBox7.Controls.Add(Me.Lbl_Distance)
        Me.GroupBox7.Controls.Add(Me.Lbl_Height_Name)
        Me.GroupBox7.Controls.Add(Me.Lbl_Angle)
        Me.GroupBox7.Controls.Add(Me.Lbl_Distance_Name)
        Me.GroupBox7.Controls.Add(Me.Lbl_TMin)
        Me.GroupBox7.Controls.Add(Me.Lbl_Hud)
        Me.GroupBox7.Controls.Add(Me.Lbl_Thick)
        Me.GroupBox7.Controls.Add(Me.Lbl_Blank)
        Me.GroupBox7.Controls.Add(Me.Lbl_Trig_mode)
        Me.GroupBox7.Controls.Add(Me.Lbl_MeasMode)
        Me.GroupBox7.Controls.Add(Me.Lbl_Xoff_Name)
        Me.GroupBox7.Controls.Add(Me.Lbl_TMin_Name)
        Me.GroupBox7.Controls.Add(Me.Lbl_Angle_Name)
        Me.GroupBox7.Controls.Add(Me.Lbl_Hud_Name)
        Me.GroupBox7.Controls.Add(Me.Lbl_Thick_Name)
        Me.GroupBox7.Controls.Add(Me.Lbl_Trig_Mode_Name)
        Me.GroupBox7.Controls.Add(Me.Lbl_Blank_Name)
        Me.GroupBox7.Controls.Add(Me.Lbl_MeasMode_Name)
        Me.GroupBox7.Font = Nothing
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Lbl_Height
        '
        Me.Lbl_Height.AccessibleDescription = Nothing
        Me.Lbl_Height.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Height, "Lbl_Height")
        Me.Lbl_Height.Font = Nothing
        Me.Lbl_Height.Name = "Lbl_Height"
        '
        'Lbl_Xoff
        '
        Me.Lbl_Xoff.AccessibleDescription = Nothing
        Me.Lbl_Xoff.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Xoff, "Lbl_Xoff")
        Me.Lbl_Xoff.Font = Nothing
        Me.Lbl_Xoff.Name = "Lbl_Xoff"
        '
        'Lbl_Distance
        '
        Me.Lbl_Distance.AccessibleDescription = Nothing
        Me.Lbl_Distance.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Distance, "Lbl_Distance")
        Me.Lbl_Distance.Font = Nothing
        Me.Lbl_Distance.Name = "Lbl_Distance"
        '
        'Lbl_Height_Name
        '
        Me.Lbl_Height_Name.AccessibleDescription = Nothing
        Me.Lbl_Height_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Height_Name, "Lbl_Height_Name")
        Me.Lbl_Height_Name.Font = Nothing
        Me.Lbl_Height_Name.Name = "Lbl_Height_Name"
        '
        'Lbl_Angle
        '
        Me.Lbl_Angle.AccessibleDescription = Nothing
        Me.Lbl_Angle.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Angle, "Lbl_Angle")
        Me.Lbl_Angle.Font = Nothing
        Me.Lbl_Angle.Name = "Lbl_Angle"
        '
        'Lbl_Distance_Name
        '
        Me.Lbl_Distance_Name.AccessibleDescription = Nothing
        Me.Lbl_Distance_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Distance_Name, "Lbl_Distance_Name")
        Me.Lbl_Distance_Name.Font = Nothing
        Me.Lbl_Distance_Name.Name = "Lbl_Distance_Name"
        '
        'Lbl_TMin
        '
        Me.Lbl_TMin.AccessibleDescription = Nothing
        Me.Lbl_TMin.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TMin, "Lbl_TMin")
        Me.Lbl_TMin.Font = Nothing
        Me.Lbl_TMin.Name = "Lbl_TMin"
        '
        'Lbl_Hud
        '
        Me.Lbl_Hud.AccessibleDescription = Nothing
        Me.Lbl_Hud.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Hud, "Lbl_Hud")
        Me.Lbl_Hud.Font = Nothing
        Me.Lbl_Hud.Name = "Lbl_Hud"
        '
        'Lbl_Thick
        '
        Me.Lbl_Thick.AccessibleDescription = Nothing
        Me.Lbl_Thick.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Thick, "Lbl_Thick")
        Me.Lbl_Thick.Font = Nothing
        Me.Lbl_Thick.Name = "Lbl_Thick"
        '
        'Lbl_Blank
        '
        Me.Lbl_Blank.AccessibleDescription = Nothing
        Me.Lbl_Blank.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Blank, "Lbl_Blank")
        Me.Lbl_Blank.Font = Nothing
        Me.Lbl_Blank.Name = "Lbl_Blank"
        '
        'Lbl_Trig_mode
        '
        Me.Lbl_Trig_mode.AccessibleDescription = Nothing
        Me.Lbl_Trig_mode.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Trig_mode, "Lbl_Trig_mode")
        Me.Lbl_Trig_mode.Font = Nothing
        Me.Lbl_Trig_mode.Name = "Lbl_Trig_mode"
        '
        'Lbl_MeasMode
        '
        Me.Lbl_MeasMode.AccessibleDescription = Nothing
        Me.Lbl_MeasMode.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_MeasMode, "Lbl_MeasMode")
        Me.Lbl_MeasMode.Font = Nothing
        Me.Lbl_MeasMode.Name = "Lbl_MeasMode"
        '
        'Lbl_Xoff_Name
        '
        Me.Lbl_Xoff_Name.AccessibleDescription = Nothing
        Me.Lbl_Xoff_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Xoff_Name, "Lbl_Xoff_Name")
        Me.Lbl_Xoff_Name.Font = Nothing
        Me.Lbl_Xoff_Name.Name = "Lbl_Xoff_Name"
        '
        'Lbl_TMin_Name
        '
        Me.Lbl_TMin_Name.AccessibleDescription = Nothing
        Me.Lbl_TMin_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TMin_Name, "Lbl_TMin_Name")
        Me.Lbl_TMin_Name.Font = Nothing
        Me.Lbl_TMin_Name.Name = "Lbl_TMin_Name"
        '
        'Lbl_Angle_Name
        '
        Me.Lbl_Angle_Name.AccessibleDescription = Nothing
        Me.Lbl_Angle_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Angle_Name, "Lbl_Angle_Name")
        Me.Lbl_Angle_Name.Font = Nothing
        Me.Lbl_Angle_Name.Name = "Lbl_Angle_Name"
        '
        'Lbl_Hud_Name
        '
        Me.Lbl_Hud_Name.AccessibleDescription = Nothing
        Me.Lbl_Hud_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Hud_Name, "Lbl_Hud_Name")
        Me.Lbl_Hud_Name.Font = Nothing
        Me.Lbl_Hud_Name.Name = "Lbl_Hud_Name"
        '
        'Lbl_Thick_Name
        '
        Me.Lbl_Thick_Name.AccessibleDescription = Nothing
        Me.Lbl_Thick_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Thick_Name, "Lbl_Thick_Name")
        Me.Lbl_Thick_Name.Font = Nothing
        Me.Lbl_Thick_Name.Name = "Lbl_Thick_Name"
        '
        'Lbl_Trig_Mode_Name
        '
        Me.Lbl_Trig_Mode_Name.AccessibleDescription = Nothing
        Me.Lbl_Trig_Mode_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Trig_Mode_Name, "Lbl_Trig_Mode_Name")
        Me.Lbl_Trig_Mode_Name.Font = Nothing
        Me.Lbl_Trig_Mode_Name.Name = "Lbl_Trig_Mode_Name"
        '
        'Lbl_Blank_Name
        '
        Me.Lbl_Blank_Name.AccessibleDescription = Nothing
        Me.Lbl_Blank_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Blank_Name, "Lbl_Blank_Name")
        Me.Lbl_Blank_Name.Font = Nothing
        Me.Lbl_Blank_Name.Name = "Lbl_Blank_Name"
        '
        'Lbl_MeasMode_Name
        '
        Me.Lbl_MeasMode_Name.AccessibleDescription = Nothing
        Me.Lbl_MeasMode_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_MeasMode_Name, "Lbl_MeasMode_Name")
        Me.Lbl_MeasMode_Name.Font = Nothing
        Me.Lbl_MeasMode_Name.Name = "Lbl_MeasMode_Name"
        '
        'TAB_MEA
        '
        Me.TAB_MEA.AttachedControl = Me.TabControlPanel6
        Me.TAB_MEA.Name = "TAB_MEA"
        resources.ApplyResources(Me.TAB_MEA, "TAB_MEA")
        '
        'TabControlPanel9
        '
        Me.TabControlPanel9.AccessibleDescription = Nothing
        Me.TabControlPanel9.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel9, "TabControlPanel9")
        Me.TabControlPanel9.Controls.Add(Me.GroupBox9)
        Me.TabControlPanel9.Controls.Add(Me.GroupBox8)
        Me.TabControlPanel9.Font = Nothing
        Me.TabControlPanel9.Name = "TabControlPanel9"
        Me.TabControlPanel9.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel9.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel9.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel9.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel9.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel9.Style.GradientAngle = 90
        Me.TabControlPanel9.TabItem = Me.TabItem4
        '
        'GroupBox9
        '
        Me.GroupBox9.AccessibleDescription = Nothing
        Me.GroupBox9.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox9.BackgroundImage = Nothing
        Me.GroupBox9.Controls.Add(Me.Lbl_Background_Colour)
        Me.GroupBox9.Controls.Add(Me.Lbl_Trace_Colour)
        Me.GroupBox9.Controls.Add(Me.Lbl_Background_Colour_Name)
        Me.GroupBox9.Controls.Add(Me.Lbl_Trace_Colour_Name)
        Me.GroupBox9.Controls.Add(Me.Lbl_Text_Colour_Name)
        Me.GroupBox9.Controls.Add(Me.Lbl_Graticle_Name)
        Me.GroupBox9.Controls.Add(Me.Lbl_Graticle)
        Me.GroupBox9.Controls.Add(Me.Lbl_Brightness)
        Me.GroupBox9.Controls.Add(Me.Lbl_Brightness_Name)
        Me.GroupBox9.Controls.Add(Me.Lbl_Screen_Type_Name)
        Me.GroupBox9.Controls.Add(Me.Lbl_Colour_Colour)
        Me.GroupBox9.Controls.Add(Me.Lbl_Screen_Type)
        Me.GroupBox9.Controls.Add(Me.Lbl_Text_Colour)
        Me.GroupBox9.Font = Nothing
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'Lbl_Background_Colour
        '
        Me.Lbl_Background_Colour.AccessibleDescription = Nothing
        Me.Lbl_Background_Colour.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Background_Colour, "Lbl_Background_Colour")
        Me.Lbl_Background_Colour.Font = Nothing
        Me.Lbl_Background_Colour.Name = "Lbl_Background_Colour"
        '
        'Lbl_Trace_Colour
        '
        Me.Lbl_Trace_Colour.AccessibleDescription = Nothing
        Me.Lbl_Trace_Colour.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Trace_Colour, "Lbl_Trace_Colour")
        Me.Lbl_Trace_Colour.Font = Nothing
        Me.Lbl_Trace_Colour.Name = "Lbl_Trace_Colour"
        '
        'Lbl_Background_Colour_Name
        '
        Me.Lbl_Background_Colour_Name.AccessibleDescription = Nothing
        Me.Lbl_Background_Colour_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Background_Colour_Name, "Lbl_Background_Colour_Name")
        Me.Lbl_Background_Colour_Name.Font = Nothing
        Me.Lbl_Background_Colour_Name.Name = "Lbl_Background_Colour_Name"
        '
        'Lbl_Trace_Colour_Name
        '
        Me.Lbl_Trace_Colour_Name.AccessibleDescription = Nothing
        Me.Lbl_Trace_Colour_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Trace_Colour_Name, "Lbl_Trace_Colour_Name")
        Me.Lbl_Trace_Colour_Name.Font = Nothing
        Me.Lbl_Trace_Colour_Name.Name = "Lbl_Trace_Colour_Name"
        '
        'Lbl_Text_Colour_Name
        '
        Me.Lbl_Text_Colour_Name.AccessibleDescription = Nothing
        Me.Lbl_Text_Colour_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Text_Colour_Name, "Lbl_Text_Colour_Name")
        Me.Lbl_Text_Colour_Name.Font = Nothing
        Me.Lbl_Text_Colour_Name.Name = "Lbl_Text_Colour_Name"
        '
        'Lbl_Graticle_Name
        '
        Me.Lbl_Graticle_Name.AccessibleDescription = Nothing
        Me.Lbl_Graticle_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Graticle_Name, "Lbl_Graticle_Name")
        Me.Lbl_Graticle_Name.Font = Nothing
        Me.Lbl_Graticle_Name.Name = "Lbl_Graticle_Name"
        '
        'Lbl_Graticle
        '
        Me.Lbl_Graticle.AccessibleDescription = Nothing
        Me.Lbl_Graticle.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Graticle, "Lbl_Graticle")
        Me.Lbl_Graticle.Font = Nothing
        Me.Lbl_Graticle.Name = "Lbl_Graticle"
        '
        'Lbl_Brightness
        '
        Me.Lbl_Brightness.AccessibleDescription = Nothing
        Me.Lbl_Brightness.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Brightness, "Lbl_Brightness")
        Me.Lbl_Brightness.Font = Nothing
        Me.Lbl_Brightness.Name = "Lbl_Brightness"
        '
        'Lbl_Brightness_Name
        '
        Me.Lbl_Brightness_Name.AccessibleDescription = Nothing
        Me.Lbl_Brightness_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Brightness_Name, "Lbl_Brightness_Name")
        Me.Lbl_Brightness_Name.Font = Nothing
        Me.Lbl_Brightness_Name.Name = "Lbl_Brightness_Name"
        '
        'Lbl_Screen_Type_Name
        '
        Me.Lbl_Screen_Type_Name.AccessibleDescription = Nothing
        Me.Lbl_Screen_Type_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Screen_Type_Name, "Lbl_Screen_Type_Name")
        Me.Lbl_Screen_Type_Name.Font = Nothing
        Me.Lbl_Screen_Type_Name.Name = "Lbl_Screen_Type_Name"
        '
        'Lbl_Colour_Colour
        '
        Me.Lbl_Colour_Colour.AccessibleDescription = Nothing
        Me.Lbl_Colour_Colour.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Colour_Colour, "Lbl_Colour_Colour")
        Me.Lbl_Colour_Colour.Font = Nothing
        Me.Lbl_Colour_Colour.Name = "Lbl_Colour_Colour"
        '
        'Lbl_Screen_Type
        '
        Me.Lbl_Screen_Type.AccessibleDescription = Nothing
        Me.Lbl_Screen_Type.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Screen_Type, "Lbl_Screen_Type")
        Me.Lbl_Screen_Type.Font = Nothing
        Me.Lbl_Screen_Type.Name = "Lbl_Screen_Type"
        '
        'Lbl_Text_Colour
        '
        Me.Lbl_Text_Colour.AccessibleDescription = Nothing
        Me.Lbl_Text_Colour.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Text_Colour, "Lbl_Text_Colour")
        Me.Lbl_Text_Colour.Font = Nothing
        Me.Lbl_Text_Colour.Name = "Lbl_Text_Colour"
        '
        'GroupBox8
        '
        Me.GroupBox8.AccessibleDescription = Nothing
        Me.GroupBox8.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.BackgroundImage = Nothing
        Me.GroupBox8.Controls.Add(Me.Lbl_Utils_Smooth)
        Me.GroupBox8.Controls.Add(Me.Lbl_Utils_Smooth_Name)
        Me.GroupBox8.Controls.Add(Me.Lbl_Units_Alarm_Name)
        Me.GroupBox8.Controls.Add(Me.Lbl_Units_Alarm)
        Me.GroupBox8.Controls.Add(Me.Lbl_Utils_Units_Name)
        Me.GroupBox8.Controls.Add(Me.Lbl_Utils_Click)
        Me.GroupBox8.Controls.Add(Me.Lbl_Utils_Click_Name)
        Me.GroupBox8.Controls.Add(Me.Lbl_Utils_Units)
        Me.GroupBox8.Font = Nothing
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'Lbl_Utils_Smooth
        '
        Me.Lbl_Utils_Smooth.AccessibleDescription = Nothing
        Me.Lbl_Utils_Smooth.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Utils_Smooth, "Lbl_Utils_Smooth")
        Me.Lbl_Utils_Smooth.Font = Nothing
        Me.Lbl_Utils_Smooth.Name = "Lbl_Utils_Smooth"
        '
        'Lbl_Utils_Smooth_Name
        '
        Me.Lbl_Utils_Smooth_Name.AccessibleDescription = Nothing
        Me.Lbl_Utils_Smooth_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Utils_Smooth_Name, "Lbl_Utils_Smooth_Name")
        Me.Lbl_Utils_Smooth_Name.Font = Nothing
        Me.Lbl_Utils_Smooth_Name.Name = "Lbl_Utils_Smooth_Name"
        '
        'Lbl_Units_Alarm_Name
        '
        Me.Lbl_Units_Alarm_Name.AccessibleDescription = Nothing
        Me.Lbl_Units_Alarm_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Units_Alarm_Name, "Lbl_Units_Alarm_Name")
        Me.Lbl_Units_Alarm_Name.Font = Nothing
        Me.Lbl_Units_Alarm_Name.Name = "Lbl_Units_Alarm_Name"
        '
        'Lbl_Units_Alarm
        '
        Me.Lbl_Units_Alarm.AccessibleDescription = Nothing
        Me.Lbl_Units_Alarm.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Units_Alarm, "Lbl_Units_Alarm")
        Me.Lbl_Units_Alarm.Font = Nothing
        Me.Lbl_Units_Alarm.Name = "Lbl_Units_Alarm"
        '
        'Lbl_Utils_Units_Name
        '
        Me.Lbl_Utils_Units_Name.AccessibleDescription = Nothing
        Me.Lbl_Utils_Units_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Utils_Units_Name, "Lbl_Utils_Units_Name")
        Me.Lbl_Utils_Units_Name.Font = Nothing
        Me.Lbl_Utils_Units_Name.Name = "Lbl_Utils_Units_Name"
        '
        'Lbl_Utils_Click
        '
        Me.Lbl_Utils_Click.AccessibleDescription = Nothing
        Me.Lbl_Utils_Click.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Utils_Click, "Lbl_Utils_Click")
        Me.Lbl_Utils_Click.Font = Nothing
        Me.Lbl_Utils_Click.Name = "Lbl_Utils_Click"
        '
        'Lbl_Utils_Click_Name
        '
        Me.Lbl_Utils_Click_Name.AccessibleDescription = Nothing
        Me.Lbl_Utils_Click_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Utils_Click_Name, "Lbl_Utils_Click_Name")
        Me.Lbl_Utils_Click_Name.Font = Nothing
        Me.Lbl_Utils_Click_Name.Name = "Lbl_Utils_Click_Name"
        '
        'Lbl_Utils_Units
        '
        Me.Lbl_Utils_Units.AccessibleDescription = Nothing
        Me.Lbl_Utils_Units.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Utils_Units, "Lbl_Utils_Units")
        Me.Lbl_Utils_Units.Font = Nothing
        Me.Lbl_Utils_Units.Name = "Lbl_Utils_Units"
        '
        'TabItem4
        '
        Me.TabItem4.AttachedControl = Me.TabControlPanel9
        Me.TabItem4.Name = "TabItem4"
        resources.ApplyResources(Me.TabItem4, "TabItem4")
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.AccessibleDescription = Nothing
        Me.TabControlPanel3.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel3, "TabControlPanel3")
        Me.TabControlPanel3.Controls.Add(Me.GrpBox_Gate1)
        Me.TabControlPanel3.Controls.Add(Me.GrpBox_GateIFT)
        Me.TabControlPanel3.Controls.Add(Me.GrpBox_Gate2)
        Me.TabControlPanel3.Font = Nothing
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabItem = Me.TAB_GATES
        '
        'GrpBox_Gate1
        '
        Me.GrpBox_Gate1.AccessibleDescription = Nothing
        Me.GrpBox_Gate1.AccessibleName = Nothing
        resources.ApplyResources(Me.GrpBox_Gate1, "GrpBox_Gate1")
        Me.GrpBox_Gate1.BackColor = System.Drawing.Color.Transparent
        Me.GrpBox_Gate1.BackgroundImage = Nothing
        Me.GrpBox_Gate1.Controls.Add(Me.Lbl_G1_Stop)
        Me.GrpBox_Gate1.Controls.Add(Me.Lbl_G1_Start)
        Me.GrpBox_Gate1.Controls.Add(Me.Lbl_G1_Level)
        Me.GrpBox_Gate1.Controls.Add(Me.Lbl_G1_State)
        Me.GrpBox_Gate1.Controls.Add(Me.Lbl_G1Stop_Name)
        Me.GrpBox_Gate1.Controls.Add(Me.Lbl_G1_Start_Name)
        Me.GrpBox_Gate1.Controls.Add(Me.Lbl_G1Level_Name)
        Me.GrpBox_Gate1.Controls.Add(Me.Lbl_G1State_Name)
        Me.GrpBox_Gate1.Font = Nothing
        Me.GrpBox_Gate1.Name = "GrpBox_Gate1"
        Me.GrpBox_Gate1.TabStop = False
        '
        'Lbl_G1_Stop
        '
        Me.Lbl_G1_Stop.AccessibleDescription = Nothing
        Me.Lbl_G1_Stop.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G1_Stop, "Lbl_G1_Stop")
        Me.Lbl_G1_Stop.Font = Nothing
        Me.Lbl_G1_Stop.Name = "Lbl_G1_Stop"
        '
        'Lbl_G1_Start
        '
        Me.Lbl_G1_Start.AccessibleDescription = Nothing
        Me.Lbl_G1_Start.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G1_Start, "Lbl_G1_Start")
        Me.Lbl_G1_Start.Font = Nothing
        Me.Lbl_G1_Start.Name = "Lbl_G1_Start"
        '
        'Lbl_G1_Level
        '
        Me.Lbl_G1_Level.AccessibleDescription = Nothing
        Me.Lbl_G1_Level.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G1_Level, "Lbl_G1_Level")
        Me.Lbl_G1_Level.Font = Nothing
        Me.Lbl_G1_Level.Name = "Lbl_G1_Level"
        '
        'Lbl_G1_State
        '
        Me.Lbl_G1_State.AccessibleDescription = Nothing
        Me.Lbl_G1_State.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G1_State, "Lbl_G1_State")
        Me.Lbl_G1_State.Font = Nothing
        Me.Lbl_G1_State.Name = "Lbl_G1_State"
        '
        'Lbl_G1Stop_Name
        '
        Me.Lbl_G1Stop_Name.AccessibleDescription = Nothing
        Me.Lbl_G1Stop_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G1Stop_Name, "Lbl_G1Stop_Name")
        Me.Lbl_G1Stop_Name.Font = Nothing
        Me.Lbl_G1Stop_Name.Name = "Lbl_G1Stop_Name"
        '
        'Lbl_G1_Start_Name
        '
        Me.Lbl_G1_Start_Name.AccessibleDescription = Nothing
        Me.Lbl_G1_Start_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G1_Start_Name, "Lbl_G1_Start_Name")
        Me.Lbl_G1_Start_Name.Font = Nothing
        Me.Lbl_G1_Start_Name.Name = "Lbl_G1_Start_Name"
        '
        'Lbl_G1Level_Name
        '
        Me.Lbl_G1Level_Name.AccessibleDescription = Nothing
        Me.Lbl_G1Level_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G1Level_Name, "Lbl_G1Level_Name")
        Me.Lbl_G1Level_Name.Font = Nothing
        Me.Lbl_G1Level_Name.Name = "Lbl_G1Level_Name"
        '
        'Lbl_G1State_Name
        '
        Me.Lbl_G1State_Name.AccessibleDescription = Nothing
        Me.Lbl_G1State_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G1State_Name, "Lbl_G1State_Name")
        Me.Lbl_G1State_Name.Font = Nothing
        Me.Lbl_G1State_Name.Name = "Lbl_G1State_Name"
        '
        'GrpBox_GateIFT
        '
        Me.GrpBox_GateIFT.AccessibleDescription = Nothing
        Me.GrpBox_GateIFT.AccessibleName = Nothing
        resources.ApplyResources(Me.GrpBox_GateIFT, "GrpBox_GateIFT")
        Me.GrpBox_GateIFT.BackColor = System.Drawing.Color.Transparent
        Me.GrpBox_GateIFT.BackgroundImage = Nothing
        Me.GrpBox_GateIFT.Controls.Add(Me.Lbl_IFT_Stop)
        Me.GrpBox_GateIFT.Controls.Add(Me.Lbl_IFTStop_Name)
        Me.GrpBox_GateIFT.Controls.Add(Me.Lbl_IFT_Start)
        Me.GrpBox_GateIFT.Controls.Add(Me.Lbl_IFT_Start_Name)
        Me.GrpBox_GateIFT.Controls.Add(Me.Lbl_IFT_Level)
        Me.GrpBox_GateIFT.Controls.Add(Me.Lbl_IFTLevel_Name)
        Me.GrpBox_GateIFT.Controls.Add(Me.Lbl_IFT_State)
        Me.GrpBox_GateIFT.Controls.Add(Me.Lbl_IFTState_Name)
        Me.GrpBox_GateIFT.Font = Nothing
        Me.GrpBox_GateIFT.Name = "GrpBox_GateIFT"
        Me.GrpBox_GateIFT.TabStop = False
        '
        'Lbl_IFT_Stop
        '
        Me.Lbl_IFT_Stop.AccessibleDescription = Nothing
        Me.Lbl_IFT_Stop.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_IFT_Stop, "Lbl_IFT_Stop")
        Me.Lbl_IFT_Stop.Font = Nothing
        Me.Lbl_IFT_Stop.Name = "Lbl_IFT_Stop"
        '
        'Lbl_IFTStop_Name
        '
        Me.Lbl_IFTStop_Name.AccessibleDescription = Nothing
        Me.Lbl_IFTStop_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_IFTStop_Name, "Lbl_IFTStop_Name")
        Me.Lbl_IFTStop_Name.Font = Nothing
        Me.Lbl_IFTStop_Name.Name = "Lbl_IFTStop_Name"
        '
        'Lbl_IFT_Start
        '
        Me.Lbl_IFT_Start.AccessibleDescription = Nothing
        Me.Lbl_IFT_Start.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_IFT_Start, "Lbl_IFT_Start")
        Me.Lbl_IFT_Start.Font = Nothing
        Me.Lbl_IFT_Start.Name = "Lbl_IFT_Start"
        '
        'Lbl_IFT_Start_Name
        '
        Me.Lbl_IFT_Start_Name.AccessibleDescription = Nothing
        Me.Lbl_IFT_Start_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_IFT_Start_Name, "Lbl_IFT_Start_Name")
        Me.Lbl_IFT_Start_Name.Font = Nothing
        Me.Lbl_IFT_Start_Name.Name = "Lbl_IFT_Start_Name"
        '
        'Lbl_IFT_Level
        '
        Me.Lbl_IFT_Level.AccessibleDescription = Nothing
        Me.Lbl_IFT_Level.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_IFT_Level, "Lbl_IFT_Level")
        Me.Lbl_IFT_Level.Font = Nothing
        Me.Lbl_IFT_Level.Name = "Lbl_IFT_Level"
        '
        'Lbl_IFTLevel_Name
        '
        Me.Lbl_IFTLevel_Name.AccessibleDescription = Nothing
        Me.Lbl_IFTLevel_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_IFTLevel_Name, "Lbl_IFTLevel_Name")
        Me.Lbl_IFTLevel_Name.Font = Nothing
        Me.Lbl_IFTLevel_Name.Name = "Lbl_IFTLevel_Name"
        '
        'Lbl_IFT_State
        '
        Me.Lbl_IFT_State.AccessibleDescription = Nothing
        Me.Lbl_IFT_State.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_IFT_State, "Lbl_IFT_State")
        Me.Lbl_IFT_State.Font = Nothing
        Me.Lbl_IFT_State.Name = "Lbl_IFT_State"
        '
        'Lbl_IFTState_Name
        '
        Me.Lbl_IFTState_Name.AccessibleDescription = Nothing
        Me.Lbl_IFTState_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_IFTState_Name, "Lbl_IFTState_Name")
        Me.Lbl_IFTState_Name.Font = Nothing
        Me.Lbl_IFTState_Name.Name = "Lbl_IFTState_Name"
        '
        'GrpBox_Gate2
        '
        Me.GrpBox_Gate2.AccessibleDescription = Nothing
        Me.GrpBox_Gate2.AccessibleName = Nothing
        resources.ApplyResources(Me.GrpBox_Gate2, "GrpBox_Gate2")
        Me.GrpBox_Gate2.BackColor = System.Drawing.Color.Transparent
        Me.GrpBox_Gate2.BackgroundImage = Nothing
        Me.GrpBox_Gate2.Controls.Add(Me.Lbl_G2_Stop)
        Me.GrpBox_Gate2.Controls.Add(Me.Lbl_G2Stop_Name)
        Me.GrpBox_Gate2.Controls.Add(Me.Lbl_G2_Start)
        Me.GrpBox_Gate2.Controls.Add(Me.Lbl_G2_Start_Name)
        Me.GrpBox_Gate2.Controls.Add(Me.Lbl_G2_Level)
        Me.GrpBox_Gate2.Controls.Add(Me.Lbl_G2Level_Name)
        Me.GrpBox_Gate2.Controls.Add(Me.Lbl_G2_State)
        Me.GrpBox_Gate2.Controls.Add(Me.Lbl_G2State_Name)
        Me.GrpBox_Gate2.Font = Nothing
        Me.GrpBox_Gate2.Name = "GrpBox_Gate2"
        Me.GrpBox_Gate2.TabStop = False
        '
        'Lbl_G2_Stop
        '
        Me.Lbl_G2_Stop.AccessibleDescription = Nothing
        Me.Lbl_G2_Stop.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G2_Stop, "Lbl_G2_Stop")
        Me.Lbl_G2_Stop.Font = Nothing
        Me.Lbl_G2_Stop.Name = "Lbl_G2_Stop"
        '
        'Lbl_G2Stop_Name
        '
        Me.Lbl_G2Stop_Name.AccessibleDescription = Nothing
        Me.Lbl_G2Stop_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G2Stop_Name, "Lbl_G2Stop_Name")
        Me.Lbl_G2Stop_Name.Font = Nothing
        Me.Lbl_G2Stop_Name.Name = "Lbl_G2Stop_Name"
        '
        'Lbl_G2_Start
        '
        Me.Lbl_G2_Start.AccessibleDescription = Nothing
        Me.Lbl_G2_Start.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G2_Start, "Lbl_G2_Start")
        Me.Lbl_G2_Start.Font = Nothing
        Me.Lbl_G2_Start.Name = "Lbl_G2_Start"
        '
        'Lbl_G2_Start_Name
        '
        Me.Lbl_G2_Start_Name.AccessibleDescription = Nothing
        Me.Lbl_G2_Start_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G2_Start_Name, "Lbl_G2_Start_Name")
        Me.Lbl_G2_Start_Name.Font = Nothing
        Me.Lbl_G2_Start_Name.Name = "Lbl_G2_Start_Name"
        '
        'Lbl_G2_Level
        '
        Me.Lbl_G2_Level.AccessibleDescription = Nothing
        Me.Lbl_G2_Level.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G2_Level, "Lbl_G2_Level")
        Me.Lbl_G2_Level.Font = Nothing
        Me.Lbl_G2_Level.Name = "Lbl_G2_Level"
        '
        'Lbl_G2Level_Name
        '
        Me.Lbl_G2Level_Name.AccessibleDescription = Nothing
        Me.Lbl_G2Level_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G2Level_Name, "Lbl_G2Level_Name")
        Me.Lbl_G2Level_Name.Font = Nothing
        Me.Lbl_G2Level_Name.Name = "Lbl_G2Level_Name"
        '
        'Lbl_G2_State
        '
        Me.Lbl_G2_State.AccessibleDescription = Nothing
        Me.Lbl_G2_State.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G2_State, "Lbl_G2_State")
        Me.Lbl_G2_State.Font = Nothing
        Me.Lbl_G2_State.Name = "Lbl_G2_State"
        '
        'Lbl_G2State_Name
        '
        Me.Lbl_G2State_Name.AccessibleDescription = Nothing
        Me.Lbl_G2State_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_G2State_Name, "Lbl_G2State_Name")
        Me.Lbl_G2State_Name.Font = Nothing
        Me.Lbl_G2State_Name.Name = "Lbl_G2State_Name"
        '
        'TAB_GATES
        '
        Me.TAB_GATES.AttachedControl = Me.TabControlPanel3
        Me.TAB_GATES.Name = "TAB_GATES"
        resources.ApplyResources(Me.TAB_GATES, "TAB_GATES")
        Me.TAB_GATES.Visible = False
        '
        'TabControlPanel10
        '
        Me.TabControlPanel10.AccessibleDescription = Nothing
        Me.TabControlPanel10.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel10, "TabControlPanel10")
        Me.TabControlPanel10.Controls.Add(Me.GroupBox13)
        Me.TabControlPanel10.Font = Nothing
        Me.TabControlPanel10.Name = "TabControlPanel10"
        Me.TabControlPanel10.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel10.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel10.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel10.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel10.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel10.Style.GradientAngle = 90
        Me.TabControlPanel10.TabItem = Me.TAB_BEA
        '
        'GroupBox13
        '
        Me.GroupBox13.AccessibleDescription = Nothing
        Me.GroupBox13.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox13.BackgroundImage = Nothing
        Me.GroupBox13.Controls.Add(Me.Lbl_BEAAttenuation_Name)
        Me.GroupBox13.Controls.Add(Me.Lbl_BEAAttenuation)
        Me.GroupBox13.Controls.Add(Me.Lbl_BEAStartPos)
        Me.GroupBox13.Controls.Add(Me.Lbl_BEAStartPos_Name)
        Me.GroupBox13.Controls.Add(Me.Lbl_BEAMode_Name)
        Me.GroupBox13.Controls.Add(Me.Lbl_BEAMode)
        Me.GroupBox13.Font = Nothing
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        '
        'Lbl_BEAAttenuation_Name
        '
        Me.Lbl_BEAAttenuation_Name.AccessibleDescription = Nothing
        Me.Lbl_BEAAttenuation_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_BEAAttenuation_Name, "Lbl_BEAAttenuation_Name")
        Me.Lbl_BEAAttenuation_Name.Font = Nothing
        Me.Lbl_BEAAttenuation_Name.Name = "Lbl_BEAAttenuation_Name"
        '
        'Lbl_BEAAttenuation
        '
        Me.Lbl_BEAAttenuation.AccessibleDescription = Nothing
        Me.Lbl_BEAAttenuation.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_BEAAttenuation, "Lbl_BEAAttenuation")
        Me.Lbl_BEAAttenuation.Font = Nothing
        Me.Lbl_BEAAttenuation.Name = "Lbl_BEAAttenuation"
        '
        'Lbl_BEAStartPos
        '
        Me.Lbl_BEAStartPos.AccessibleDescription = Nothing
        Me.Lbl_BEAStartPos.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_BEAStartPos, "Lbl_BEAStartPos")
        Me.Lbl_BEAStartPos.Font = Nothing
        Me.Lbl_BEAStartPos.Name = "Lbl_BEAStartPos"
        '
        'Lbl_BEAStartPos_Name
        '
        Me.Lbl_BEAStartPos_Name.AccessibleDescription = Nothing
        Me.Lbl_BEAStartPos_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_BEAStartPos_Name, "Lbl_BEAStartPos_Name")
        Me.Lbl_BEAStartPos_Name.Font = Nothing
        Me.Lbl_BEAStartPos_Name.Name = "Lbl_BEAStartPos_Name"
        '
        'Lbl_BEAMode_Name
        '
        Me.Lbl_BEAMode_Name.AccessibleDescription = Nothing
        Me.Lbl_BEAMode_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_BEAMode_Name, "Lbl_BEAMode_Name")
        Me.Lbl_BEAMode_Name.Font = Nothing
        Me.Lbl_BEAMode_Name.Name = "Lbl_BEAMode_Name"
        '
        'Lbl_BEAMode
        '
        Me.Lbl_BEAMode.AccessibleDescription = Nothing
        Me.Lbl_BEAMode.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_BEAMode, "Lbl_BEAMode")
        Me.Lbl_BEAMode.Font = Nothing
        Me.Lbl_BEAMode.Name = "Lbl_BEAMode"
        '
        'TAB_BEA
        '
        Me.TAB_BEA.AttachedControl = Me.TabControlPanel10
        Me.TAB_BEA.Name = "TAB_BEA"
        resources.ApplyResources(Me.TAB_BEA, "TAB_BEA")
        Me.TAB_BEA.Visible = False
        '
        'TabControlPanel8
        '
        Me.TabControlPanel8.AccessibleDescription = Nothing
        Me.TabControlPanel8.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel8, "TabControlPanel8")
        Me.TabControlPanel8.Controls.Add(Me.GroupBox12)
        Me.TabControlPanel8.Font = Nothing
        Me.TabControlPanel8.Name = "TabControlPanel8"
        Me.TabControlPanel8.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel8.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel8.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel8.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel8.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel8.Style.GradientAngle = 90
        Me.TabControlPanel8.TabItem = Me.TAB_AGC
        '
        'GroupBox12
        '
        Me.GroupBox12.AccessibleDescription = Nothing
        Me.GroupBox12.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox12, "GroupBox12")
        Me.GroupBox12.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox12.BackgroundImage = Nothing
        Me.GroupBox12.Controls.Add(Me.Lbl_AGC_Height)
        Me.GroupBox12.Controls.Add(Me.Lbl_AGC_Height_Name)
        Me.GroupBox12.Controls.Add(Me.Lbl_AGC_Mode_Name)
        Me.GroupBox12.Controls.Add(Me.Lbl_AGC_Mode)
        Me.GroupBox12.Font = Nothing
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.TabStop = False
        '
        'Lbl_AGC_Height
        '
        Me.Lbl_AGC_Height.AccessibleDescription = Nothing
        Me.Lbl_AGC_Height.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AGC_Height, "Lbl_AGC_Height")
        Me.Lbl_AGC_Height.Font = Nothing
        Me.Lbl_AGC_Height.Name = "Lbl_AGC_Height"
        '
        'Lbl_AGC_Height_Name
        '
        Me.Lbl_AGC_Height_Name.AccessibleDescription = Nothing
        Me.Lbl_AGC_Height_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AGC_Height_Name, "Lbl_AGC_Height_Name")
        Me.Lbl_AGC_Height_Name.Font = Nothing
        Me.Lbl_AGC_Height_Name.Name = "Lbl_AGC_Height_Name"
        '
        'Lbl_AGC_Mode_Name
        '
        Me.Lbl_AGC_Mode_Name.AccessibleDescription = Nothing
        Me.Lbl_AGC_Mode_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AGC_Mode_Name, "Lbl_AGC_Mode_Name")
        Me.Lbl_AGC_Mode_Name.Font = Nothing
        Me.Lbl_AGC_Mode_Name.Name = "Lbl_AGC_Mode_Name"
        '
        'Lbl_AGC_Mode
        '
        Me.Lbl_AGC_Mode.AccessibleDescription = Nothing
        Me.Lbl_AGC_Mode.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AGC_Mode, "Lbl_AGC_Mode")
        Me.Lbl_AGC_Mode.Font = Nothing
        Me.Lbl_AGC_Mode.Name = "Lbl_AGC_Mode"
        '
        'TAB_AGC
        '
        Me.TAB_AGC.AttachedControl = Me.TabControlPanel8
        Me.TAB_AGC.Name = "TAB_AGC"
        resources.ApplyResources(Me.TAB_AGC, "TAB_AGC")
        Me.TAB_AGC.Visible = False
        '
        'TabControlPanel11
        '
        Me.TabControlPanel11.AccessibleDescription = Nothing
        Me.TabControlPanel11.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel11, "TabControlPanel11")
        Me.TabControlPanel11.Controls.Add(Me.GroupBox10)
        Me.TabControlPanel11.Font = Nothing
        Me.TabControlPanel11.Name = "TabControlPanel11"
        Me.TabControlPanel11.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel11.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel11.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel11.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel11.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel11.Style.GradientAngle = 90
        Me.TabControlPanel11.TabItem = Me.TAB_TCG
        '
        'GroupBox10
        '
        Me.GroupBox10.AccessibleDescription = Nothing
        Me.GroupBox10.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox10.BackgroundImage = Nothing
        Me.GroupBox10.Controls.Add(Me.Lbl_TCGRefGain)
        Me.GroupBox10.Controls.Add(Me.Lbl_TCGRange_Name)
        Me.GroupBox10.Controls.Add(Me.Lbl_TCGRefGain_Name)
        Me.GroupBox10.Controls.Add(Me.Lbl_TCG_Mode)
        Me.GroupBox10.Controls.Add(Me.Lbl_TCG_CurveSelect)
        Me.GroupBox10.Controls.Add(Me.Lbl_TCGDelay_Name)
        Me.GroupBox10.Controls.Add(Me.Lbl_TCG_CurveSelect_Name)
        Me.GroupBox10.Controls.Add(Me.Lbl_TCGDelay)
        Me.GroupBox10.Controls.Add(Me.Lbl_TCG_Mode_Name)
        Me.GroupBox10.Controls.Add(Me.Lbl_TCGRange)
        Me.GroupBox10.Font = Nothing
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'Lbl_TCGRefGain
        '
        Me.Lbl_TCGRefGain.AccessibleDescription = Nothing
        Me.Lbl_TCGRefGain.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TCGRefGain, "Lbl_TCGRefGain")
        Me.Lbl_TCGRefGain.Font = Nothing
        Me.Lbl_TCGRefGain.Name = "Lbl_TCGRefGain"
        '
        'Lbl_TCGRange_Name
        '
        Me.Lbl_TCGRange_Name.AccessibleDescription = Nothing
        Me.Lbl_TCGRange_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TCGRange_Name, "Lbl_TCGRange_Name")
        Me.Lbl_TCGRange_Name.Font = Nothing
        Me.Lbl_TCGRange_Name.Name = "Lbl_TCGRange_Name"
        '
        'Lbl_TCGRefGain_Name
        '
        Me.Lbl_TCGRefGain_Name.AccessibleDescription = Nothing
        Me.Lbl_TCGRefGain_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TCGRefGain_Name, "Lbl_TCGRefGain_Name")
        Me.Lbl_TCGRefGain_Name.Font = Nothing
        Me.Lbl_TCGRefGain_Name.Name = "Lbl_TCGRefGain_Name"
        '
        'Lbl_TCG_Mode
        '
        Me.Lbl_TCG_Mode.AccessibleDescription = Nothing
        Me.Lbl_TCG_Mode.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TCG_Mode, "Lbl_TCG_Mode")
        Me.Lbl_TCG_Mode.Font = Nothing
        Me.Lbl_TCG_Mode.Name = "Lbl_TCG_Mode"
        '
        'Lbl_TCG_CurveSelect
        '
        Me.Lbl_TCG_CurveSelect.AccessibleDescription = Nothing
        Me.Lbl_TCG_CurveSelect.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TCG_CurveSelect, "Lbl_TCG_CurveSelect")
        Me.Lbl_TCG_CurveSelect.Font = Nothing
        Me.Lbl_TCG_CurveSelect.Name = "Lbl_TCG_CurveSelect"
        '
        'Lbl_TCGDelay_Name
        '
        Me.Lbl_TCGDelay_Name.AccessibleDescription = Nothing
        Me.Lbl_TCGDelay_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TCGDelay_Name, "Lbl_TCGDelay_Name")
        Me.Lbl_TCGDelay_Name.Font = Nothing
        Me.Lbl_TCGDelay_Name.Name = "Lbl_TCGDelay_Name"
        '
        'Lbl_TCG_CurveSelect_Name
        '
        Me.Lbl_TCG_CurveSelect_Name.AccessibleDescription = Nothing
        Me.Lbl_TCG_CurveSelect_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TCG_CurveSelect_Name, "Lbl_TCG_CurveSelect_Name")
        Me.Lbl_TCG_CurveSelect_Name.Font = Nothing
        Me.Lbl_TCG_CurveSelect_Name.Name = "Lbl_TCG_CurveSelect_Name"
        '
        'Lbl_TCGDelay
        '
        Me.Lbl_TCGDelay.AccessibleDescription = Nothing
        Me.Lbl_TCGDelay.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TCGDelay, "Lbl_TCGDelay")
        Me.Lbl_TCGDelay.Font = Nothing
        Me.Lbl_TCGDelay.Name = "Lbl_TCGDelay"
        '
        'Lbl_TCG_Mode_Name
        '
        Me.Lbl_TCG_Mode_Name.AccessibleDescription = Nothing
        Me.Lbl_TCG_Mode_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TCG_Mode_Name, "Lbl_TCG_Mode_Name")
        Me.Lbl_TCG_Mode_Name.Font = Nothing
        Me.Lbl_TCG_Mode_Name.Name = "Lbl_TCG_Mode_Name"
        '
        'Lbl_TCGRange
        '
        Me.Lbl_TCGRange.AccessibleDescription = Nothing
        Me.Lbl_TCGRange.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TCGRange, "Lbl_TCGRange")
        Me.Lbl_TCGRange.Font = Nothing
        Me.Lbl_TCGRange.Name = "Lbl_TCGRange"
        '
        'TAB_TCG
        '
        Me.TAB_TCG.AttachedControl = Me.TabControlPanel11
        Me.TAB_TCG.Name = "TAB_TCG"
        resources.ApplyResources(Me.TAB_TCG, "TAB_TCG")
        Me.TAB_TCG.Visible = False
        '
        'TabControlPanel7
        '
        Me.TabControlPanel7.AccessibleDescription = Nothing
        Me.TabControlPanel7.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel7, "TabControlPanel7")
        Me.TabControlPanel7.Controls.Add(Me.Grp_AWS)
        Me.TabControlPanel7.Font = Nothing
        Me.TabControlPanel7.Name = "TabControlPanel7"
        Me.TabControlPanel7.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel7.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel7.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel7.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel7.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel7.Style.GradientAngle = 90
        Me.TabControlPanel7.TabItem = Me.TAB_AWS
        '
        'Grp_AWS
        '
        Me.Grp_AWS.AccessibleDescription = Nothing
        Me.Grp_AWS.AccessibleName = Nothing
        resources.ApplyResources(Me.Grp_AWS, "Grp_AWS")
        Me.Grp_AWS.BackColor = System.Drawing.Color.Transparent
        Me.Grp_AWS.BackgroundImage = Nothing
        Me.Grp_AWS.Controls.Add(Me.Lbl_IndRatng)
        Me.Grp_AWS.Controls.Add(Me.Lbl_AWS_IndLevel_Name)
        Me.Grp_AWS.Controls.Add(Me.Lbl_AWS_IndRating_Name)
        Me.Grp_AWS.Controls.Add(Me.Lbl_AWS_Mode)
        Me.Grp_AWS.Controls.Add(Me.Lbl_AWS_AttenFactor)
        Me.Grp_AWS.Controls.Add(Me.Lbl_AWS_Ref_Name)
        Me.Grp_AWS.Controls.Add(Me.LBL_AWS_AttFactor)
        Me.Grp_AWS.Controls.Add(Me.Lbl_AWS_Ref)
        Me.Grp_AWS.Controls.Add(Me.Lbl_AWS_Mode_Name)
        Me.Grp_AWS.Controls.Add(Me.Lbl_IndLevel)
        Me.Grp_AWS.Font = Nothing
        Me.Grp_AWS.Name = "Grp_AWS"
        Me.Grp_AWS.TabStop = False
        '
        'Lbl_IndRatng
        '
        Me.Lbl_IndRatng.AccessibleDescription = Nothing
        Me.Lbl_IndRatng.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_IndRatng, "Lbl_IndRatng")
        Me.Lbl_IndRatng.Font = Nothing
        Me.Lbl_IndRatng.Name = "Lbl_IndRatng"
        '
        'Lbl_AWS_IndLevel_Name
        '
        Me.Lbl_AWS_IndLevel_Name.AccessibleDescription = Nothing
        Me.Lbl_AWS_IndLevel_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AWS_IndLevel_Name, "Lbl_AWS_IndLevel_Name")
        Me.Lbl_AWS_IndLevel_Name.Font = Nothing
        Me.Lbl_AWS_IndLevel_Name.Name = "Lbl_AWS_IndLevel_Name"
        '
        'Lbl_AWS_IndRating_Name
        '
        Me.Lbl_AWS_IndRating_Name.AccessibleDescription = Nothing
        Me.Lbl_AWS_IndRating_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AWS_IndRating_Name, "Lbl_AWS_IndRating_Name")
        Me.Lbl_AWS_IndRating_Name.Font = Nothing
        Me.Lbl_AWS_IndRating_Name.Name = "Lbl_AWS_IndRating_Name"
        '
        'Lbl_AWS_Mode
        '
        Me.Lbl_AWS_Mode.AccessibleDescription = Nothing
        Me.Lbl_AWS_Mode.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AWS_Mode, "Lbl_AWS_Mode")
        Me.Lbl_AWS_Mode.Font = Nothing
        Me.Lbl_AWS_Mode.Name = "Lbl_AWS_Mode"
        '
        'Lbl_AWS_AttenFactor
        '
        Me.Lbl_AWS_AttenFactor.AccessibleDescription = Nothing
        Me.Lbl_AWS_AttenFactor.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AWS_AttenFactor, "Lbl_AWS_AttenFactor")
        Me.Lbl_AWS_AttenFactor.Font = Nothing
        Me.Lbl_AWS_AttenFactor.Name = "Lbl_AWS_AttenFactor"
        '
        'Lbl_AWS_Ref_Name
        '
        Me.Lbl_AWS_Ref_Name.AccessibleDescription = Nothing
        Me.Lbl_AWS_Ref_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AWS_Ref_Name, "Lbl_AWS_Ref_Name")
        Me.Lbl_AWS_Ref_Name.Font = Nothing
        Me.Lbl_AWS_Ref_Name.Name = "Lbl_AWS_Ref_Name"
        '
        'LBL_AWS_AttFactor
        '
        Me.LBL_AWS_AttFactor.AccessibleDescription = Nothing
        Me.LBL_AWS_AttFactor.AccessibleName = Nothing
        resources.ApplyResources(Me.LBL_AWS_AttFactor, "LBL_AWS_AttFactor")
        Me.LBL_AWS_AttFactor.Font = Nothing
        Me.LBL_AWS_AttFactor.Name = "LBL_AWS_AttFactor"
        '
        'Lbl_AWS_Ref
        '
        Me.Lbl_AWS_Ref.AccessibleDescription = Nothing
        Me.Lbl_AWS_Ref.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AWS_Ref, "Lbl_AWS_Ref")
        Me.Lbl_AWS_Ref.Font = Nothing
        Me.Lbl_AWS_Ref.Name = "Lbl_AWS_Ref"
        '
        'Lbl_AWS_Mode_Name
        '
        Me.Lbl_AWS_Mode_Name.AccessibleDescription = Nothing
        Me.Lbl_AWS_Mode_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_AWS_Mode_Name, "Lbl_AWS_Mode_Name")
        Me.Lbl_AWS_Mode_Name.Font = Nothing
        Me.Lbl_AWS_Mode_Name.Name = "Lbl_AWS_Mode_Name"
        '
        'Lbl_IndLevel
        '
        Me.Lbl_IndLevel.AccessibleDescription = Nothing
        Me.Lbl_IndLevel.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_IndLevel, "Lbl_IndLevel")
        Me.Lbl_IndLevel.Font = Nothing
        Me.Lbl_IndLevel.Name = "Lbl_IndLevel"
        '
        'TAB_AWS
        '
        Me.TAB_AWS.AttachedControl = Me.TabControlPanel7
        Me.TAB_AWS.Name = "TAB_AWS"
        resources.ApplyResources(Me.TAB_AWS, "TAB_AWS")
        Me.TAB_AWS.Visible = False
        '
        'TabControlPanel14
        '
        Me.TabControlPanel14.AccessibleDescription = Nothing
        Me.TabControlPanel14.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel14, "TabControlPanel14")
        Me.TabControlPanel14.Controls.Add(Me.Grp_DAC)
        Me.TabControlPanel14.Font = Nothing
        Me.TabControlPanel14.Name = "TabControlPanel14"
        Me.TabControlPanel14.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel14.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel14.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel14.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel14.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel14.Style.GradientAngle = 90
        Me.TabControlPanel14.TabItem = Me.TAB_DAC
        '
        'Grp_DAC
        '
        Me.Grp_DAC.AccessibleDescription = Nothing
        Me.Grp_DAC.AccessibleName = Nothing
        resources.ApplyResources(Me.Grp_DAC, "Grp_DAC")
        Me.Grp_DAC.BackColor = System.Drawing.Color.Transparent
        Me.Grp_DAC.BackgroundImage = Nothing
        Me.Grp_DAC.Controls.Add(Me.Lbl_DAC_RefGain)
        Me.Grp_DAC.Controls.Add(Me.Lbl_DAC_REFGain_Name)
        Me.Grp_DAC.Controls.Add(Me.Lbl_DAC_Range)
        Me.Grp_DAC.Controls.Add(Me.Lbl_DAC_Delay)
        Me.Grp_DAC.Controls.Add(Me.Lbl_DAC_Delay_Name)
        Me.Grp_DAC.Controls.Add(Me.Lbl_DACRange)
        Me.Grp_DAC.Controls.Add(Me.Lbl_DACTrigger_Name)
        Me.Grp_DAC.Controls.Add(Me.Lbl_DAC_Trigger)
        Me.Grp_DAC.Controls.Add(Me.Lbl_DACMode_Name)
        Me.Grp_DAC.Controls.Add(Me.Lbl_DAC_CurveSelect)
        Me.Grp_DAC.Controls.Add(Me.Lbl_CurveSelect_Name)
        Me.Grp_DAC.Controls.Add(Me.Lbl_DAC_Mode)
        Me.Grp_DAC.Font = Nothing
        Me.Grp_DAC.Name = "Grp_DAC"
        Me.Grp_DAC.TabStop = False
        '
        'Lbl_DAC_RefGain
        '
        Me.Lbl_DAC_RefGain.AccessibleDescription = Nothing
        Me.Lbl_DAC_RefGain.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_DAC_RefGain, "Lbl_DAC_RefGain")
        Me.Lbl_DAC_RefGain.Font = Nothing
        Me.Lbl_DAC_RefGain.Name = "Lbl_DAC_RefGain"
        '
        'Lbl_DAC_REFGain_Name
        '
        Me.Lbl_DAC_REFGain_Name.AccessibleDescription = Nothing
        Me.Lbl_DAC_REFGain_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_DAC_REFGain_Name, "Lbl_DAC_REFGain_Name")
        Me.Lbl_DAC_REFGain_Name.Font = Nothing
        Me.Lbl_DAC_REFGain_Name.Name = "Lbl_DAC_REFGain_Name"
        '
        'Lbl_DAC_Range
        '
        Me.Lbl_DAC_Range.AccessibleDescription = Nothing
        Me.Lbl_DAC_Range.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_DAC_Range, "Lbl_DAC_Range")
        Me.Lbl_DAC_Range.Font = Nothing
        Me.Lbl_DAC_Range.Name = "Lbl_DAC_Range"
        '
        'Lbl_DAC_Delay
        '
        Me.Lbl_DAC_Delay.AccessibleDescription = Nothing
        Me.Lbl_DAC_Delay.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_DAC_Delay, "Lbl_DAC_Delay")
        Me.Lbl_DAC_Delay.Font = Nothing
        Me.Lbl_DAC_Delay.Name = "Lbl_DAC_Delay"
        '
        'Lbl_DAC_Delay_Name
        '
        Me.Lbl_DAC_Delay_Name.AccessibleDescription = Nothing
        Me.Lbl_DAC_Delay_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_DAC_Delay_Name, "Lbl_DAC_Delay_Name")
        Me.Lbl_DAC_Delay_Name.Font = Nothing
        Me.Lbl_DAC_Delay_Name.Name = "Lbl_DAC_Delay_Name"
        '
        'Lbl_DACRange
        '
        Me.Lbl_DACRange.AccessibleDescription = Nothing
        Me.Lbl_DACRange.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_DACRange, "Lbl_DACRange")
        Me.Lbl_DACRange.Font = Nothing
        Me.Lbl_DACRange.Name = "Lbl_DACRange"
        '
        'Lbl_DACTrigger_Name
        '
        Me.Lbl_DACTrigger_Name.AccessibleDescription = Nothing
        Me.Lbl_DACTrigger_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_DACTrigger_Name, "Lbl_DACTrigger_Name")
        Me.Lbl_DACTrigger_Name.Font = Nothing
        Me.Lbl_DACTrigger_Name.Name = "Lbl_DACTrigger_Name"
        '
        'Lbl_DAC_Trigger
        '
        Me.Lbl_DAC_Trigger.AccessibleDescription = Nothing
        Me.Lbl_DAC_Trigger.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_DAC_Trigger, "Lbl_DAC_Trigger")
        Me.Lbl_DAC_Trigger.Font = Nothing
        Me.Lbl_DAC_Trigger.Name = "Lbl_DAC_Trigger"
        '
        'Lbl_DACMode_Name
        '
        Me.Lbl_DACMode_Name.AccessibleDescription = Nothing
        Me.Lbl_DACMode_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_DACMode_Name, "Lbl_DACMode_Name")
        Me.Lbl_DACMode_Name.Font = Nothing
        Me.Lbl_DACMode_Name.Name = "Lbl_DACMode_Name"
        '
        'Lbl_DAC_CurveSelect
        '
        Me.Lbl_DAC_CurveSelect.AccessibleDescription = Nothing
        Me.Lbl_DAC_CurveSelect.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_DAC_CurveSelect, "Lbl_DAC_CurveSelect")
        Me.Lbl_DAC_CurveSelect.Font = Nothing
        Me.Lbl_DAC_CurveSelect.Name = "Lbl_DAC_CurveSelect"
        '
        'Lbl_CurveSelect_Name
        '
        Me.Lbl_CurveSelect_Name.AccessibleDescription = Nothing
        Me.Lbl_CurveSelect_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_CurveSelect_Name, "Lbl_CurveSelect_Name")
        Me.Lbl_CurveSelect_Name.Font = Nothing
        Me.Lbl_CurveSelect_Name.Name = "Lbl_CurveSelect_Name"
        '
        'Lbl_DAC_Mode
        '
        Me.Lbl_DAC_Mode.AccessibleDescription = Nothing
        Me.Lbl_DAC_Mode.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_DAC_Mode, "Lbl_DAC_Mode")
        Me.Lbl_DAC_Mode.Font = Nothing
        Me.Lbl_DAC_Mode.Name = "Lbl_DAC_Mode"
        '
        'TAB_DAC
        '
        Me.TAB_DAC.AttachedControl = Me.TabControlPanel14
        Me.TAB_DAC.Name = "TAB_DAC"
        resources.ApplyResources(Me.TAB_DAC, "TAB_DAC")
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.AccessibleDescription = Nothing
        Me.TabControlPanel2.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel2, "TabControlPanel2")
        Me.TabControlPanel2.Controls.Add(Me.CAL_GroupBox)
        Me.TabControlPanel2.Font = Nothing
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabItem = Me.TAB_CAL
        '
        'CAL_GroupBox
        '
        Me.CAL_GroupBox.AccessibleDescription = Nothing
        Me.CAL_GroupBox.AccessibleName = Nothing
        resources.ApplyResources(Me.CAL_GroupBox, "CAL_GroupBox")
        Me.CAL_GroupBox.BackColor = System.Drawing.Color.Transparent
        Me.CAL_GroupBox.BackgroundImage = Nothing
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Contour)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Reject)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Detect)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Freq)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Contour_Name)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Frequency_Name)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Detect_Name)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Reject_Name)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_RefGain)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Velocity)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Gain)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Zero)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Delay)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Range)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Range_Name)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_RefGain_Name)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Delay_Name)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Gain_Name)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Velocity_Name)
        Me.CAL_GroupBox.Controls.Add(Me.Lbl_Zero_Name)
        Me.CAL_GroupBox.Font = Nothing
        Me.CAL_GroupBox.Name = "CAL_GroupBox"
        Me.CAL_GroupBox.TabStop = False
        '
        'Lbl_Contour
        '
        Me.Lbl_Contour.AccessibleDescription = Nothing
        Me.Lbl_Contour.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Contour, "Lbl_Contour")
        Me.Lbl_Contour.Font = Nothing
        Me.Lbl_Contour.Name = "Lbl_Contour"
        '
        'Lbl_Reject
        '
        Me.Lbl_Reject.AccessibleDescription = Nothing
        Me.Lbl_Reject.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Reject, "Lbl_Reject")
        Me.Lbl_Reject.Font = Nothing
        Me.Lbl_Reject.Name = "Lbl_Reject"
        '
        'Lbl_Detect
        '
        Me.Lbl_Detect.AccessibleDescription = Nothing
        Me.Lbl_Detect.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Detect, "Lbl_Detect")
        Me.Lbl_Detect.Font = Nothing
        Me.Lbl_Detect.Name = "Lbl_Detect"
        '
        'Lbl_Freq
        '
        Me.Lbl_Freq.AccessibleDescription = Nothing
        Me.Lbl_Freq.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Freq, "Lbl_Freq")
        Me.Lbl_Freq.Font = Nothing
        Me.Lbl_Freq.Name = "Lbl_Freq"
        '
        'Lbl_Contour_Name
        '
        Me.Lbl_Contour_Name.AccessibleDescription = Nothing
        Me.Lbl_Contour_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Contour_Name, "Lbl_Contour_Name")
        Me.Lbl_Contour_Name.Font = Nothing
        Me.Lbl_Contour_Name.Name = "Lbl_Contour_Name"
        '
        'Lbl_Frequency_Name
        '
        Me.Lbl_Frequency_Name.AccessibleDescription = Nothing
        Me.Lbl_Frequency_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Frequency_Name, "Lbl_Frequency_Name")
        Me.Lbl_Frequency_Name.Font = Nothing
        Me.Lbl_Frequency_Name.Name = "Lbl_Frequency_Name"
        '
        'Lbl_Detect_Name
        '
        Me.Lbl_Detect_Name.AccessibleDescription = Nothing
        Me.Lbl_Detect_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Detect_Name, "Lbl_Detect_Name")
        Me.Lbl_Detect_Name.Font = Nothing
        Me.Lbl_Detect_Name.Name = "Lbl_Detect_Name"
        '
        'Lbl_Reject_Name
        '
        Me.Lbl_Reject_Name.AccessibleDescription = Nothing
        Me.Lbl_Reject_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Reject_Name, "Lbl_Reject_Name")
        Me.Lbl_Reject_Name.Font = Nothing
        Me.Lbl_Reject_Name.Name = "Lbl_Reject_Name"
        '
        'Lbl_RefGain
        '
        Me.Lbl_RefGain.AccessibleDescription = Nothing
        Me.Lbl_RefGain.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_RefGain, "Lbl_RefGain")
        Me.Lbl_RefGain.Font = Nothing
        Me.Lbl_RefGain.Name = "Lbl_RefGain"
        '
        'Lbl_Velocity
        '
        Me.Lbl_Velocity.AccessibleDescription = Nothing
        Me.Lbl_Velocity.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Velocity, "Lbl_Velocity")
        Me.Lbl_Velocity.Font = Nothing
        Me.Lbl_Velocity.Name = "Lbl_Velocity"
        '
        'Lbl_Gain
        '
        Me.Lbl_Gain.AccessibleDescription = Nothing
        Me.Lbl_Gain.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Gain, "Lbl_Gain")
        Me.Lbl_Gain.Font = Nothing
        Me.Lbl_Gain.Name = "Lbl_Gain"
        '
        'Lbl_Zero
        '
        Me.Lbl_Zero.AccessibleDescription = Nothing
        Me.Lbl_Zero.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Zero, "Lbl_Zero")
        Me.Lbl_Zero.Font = Nothing
        Me.Lbl_Zero.Name = "Lbl_Zero"
        '
        'Lbl_Delay
        '
        Me.Lbl_Delay.AccessibleDescription = Nothing
        Me.Lbl_Delay.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Delay, "Lbl_Delay")
        Me.Lbl_Delay.Font = Nothing
        Me.Lbl_Delay.Name = "Lbl_Delay"
        '
        'Lbl_Range
        '
        Me.Lbl_Range.AccessibleDescription = Nothing
        Me.Lbl_Range.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Range, "Lbl_Range")
        Me.Lbl_Range.Font = Nothing
        Me.Lbl_Range.Name = "Lbl_Range"
        '
        'Lbl_Range_Name
        '
        Me.Lbl_Range_Name.AccessibleDescription = Nothing
        Me.Lbl_Range_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Range_Name, "Lbl_Range_Name")
        Me.Lbl_Range_Name.Font = Nothing
        Me.Lbl_Range_Name.Name = "Lbl_Range_Name"
        '
        'Lbl_RefGain_Name
        '
        Me.Lbl_RefGain_Name.AccessibleDescription = Nothing
        Me.Lbl_RefGain_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_RefGain_Name, "Lbl_RefGain_Name")
        Me.Lbl_RefGain_Name.Font = Nothing
        Me.Lbl_RefGain_Name.Name = "Lbl_RefGain_Name"
        '
        'Lbl_Delay_Name
        '
        Me.Lbl_Delay_Name.AccessibleDescription = Nothing
        Me.Lbl_Delay_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Delay_Name, "Lbl_Delay_Name")
        Me.Lbl_Delay_Name.Font = Nothing
        Me.Lbl_Delay_Name.Name = "Lbl_Delay_Name"
        '
        'Lbl_Gain_Name
        '
        Me.Lbl_Gain_Name.AccessibleDescription = Nothing
        Me.Lbl_Gain_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Gain_Name, "Lbl_Gain_Name")
        Me.Lbl_Gain_Name.Font = Nothing
        Me.Lbl_Gain_Name.Name = "Lbl_Gain_Name"
        '
        'Lbl_Velocity_Name
        '
        Me.Lbl_Velocity_Name.AccessibleDescription = Nothing
        Me.Lbl_Velocity_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Velocity_Name, "Lbl_Velocity_Name")
        Me.Lbl_Velocity_Name.Font = Nothing
        Me.Lbl_Velocity_Name.Name = "Lbl_Velocity_Name"
        '
        'Lbl_Zero_Name
        '
        Me.Lbl_Zero_Name.AccessibleDescription = Nothing
        Me.Lbl_Zero_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Zero_Name, "Lbl_Zero_Name")
        Me.Lbl_Zero_Name.Font = Nothing
        Me.Lbl_Zero_Name.Name = "Lbl_Zero_Name"
        '
        'TAB_CAL
        '
        Me.TAB_CAL.AttachedControl = Me.TabControlPanel2
        Me.TAB_CAL.Name = "TAB_CAL"
        resources.ApplyResources(Me.TAB_CAL, "TAB_CAL")
        '
        'TabControlPanel13
        '
        Me.TabControlPanel13.AccessibleDescription = Nothing
        Me.TabControlPanel13.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel13, "TabControlPanel13")
        Me.TabControlPanel13.Controls.Add(Me.GroupBox3)
        Me.TabControlPanel13.Font = Nothing
        Me.TabControlPanel13.Name = "TabControlPanel13"
        Me.TabControlPanel13.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel13.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel13.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel13.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel13.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel13.Style.GradientAngle = 90
        Me.TabControlPanel13.TabItem = Me.TabItem1
        '
        'GroupBox3
        '
        Me.GroupBox3.AccessibleDescription = Nothing
        Me.GroupBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.BackgroundImage = Nothing
        Me.GroupBox3.Controls.Add(Me.Lbl_TXPRFMax)
        Me.GroupBox3.Controls.Add(Me.Lbl_TXPRFMax_Name)
        Me.GroupBox3.Controls.Add(Me.Lbl_Type)
        Me.GroupBox3.Controls.Add(Me.Lbl_Edge)
        Me.GroupBox3.Controls.Add(Me.Lbl_Volts)
        Me.GroupBox3.Controls.Add(Me.Lbl_TxWidth)
        Me.GroupBox3.Controls.Add(Me.Lbl_Type_Name)
        Me.GroupBox3.Controls.Add(Me.Lbl_Volts_Name)
        Me.GroupBox3.Controls.Add(Me.Lbl_Edge_Name)
        Me.GroupBox3.Controls.Add(Me.lbl_TxWidth_Name)
        Me.GroupBox3.Font = Nothing
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Lbl_TXPRFMax
        '
        Me.Lbl_TXPRFMax.AccessibleDescription = Nothing
        Me.Lbl_TXPRFMax.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TXPRFMax, "Lbl_TXPRFMax")
        Me.Lbl_TXPRFMax.Font = Nothing
        Me.Lbl_TXPRFMax.Name = "Lbl_TXPRFMax"
        '
        'Lbl_TXPRFMax_Name
        '
        Me.Lbl_TXPRFMax_Name.AccessibleDescription = Nothing
        Me.Lbl_TXPRFMax_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TXPRFMax_Name, "Lbl_TXPRFMax_Name")
        Me.Lbl_TXPRFMax_Name.Font = Nothing
        Me.Lbl_TXPRFMax_Name.Name = "Lbl_TXPRFMax_Name"
        '
        'Lbl_Type
        '
        Me.Lbl_Type.AccessibleDescription = Nothing
        Me.Lbl_Type.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Type, "Lbl_Type")
        Me.Lbl_Type.Font = Nothing
        Me.Lbl_Type.Name = "Lbl_Type"
        '
        'Lbl_Edge
        '
        Me.Lbl_Edge.AccessibleDescription = Nothing
        Me.Lbl_Edge.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Edge, "Lbl_Edge")
        Me.Lbl_Edge.Font = Nothing
        Me.Lbl_Edge.Name = "Lbl_Edge"
        '
        'Lbl_Volts
        '
        Me.Lbl_Volts.AccessibleDescription = Nothing
        Me.Lbl_Volts.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Volts, "Lbl_Volts")
        Me.Lbl_Volts.Font = Nothing
        Me.Lbl_Volts.Name = "Lbl_Volts"
        '
        'Lbl_TxWidth
        '
        Me.Lbl_TxWidth.AccessibleDescription = Nothing
        Me.Lbl_TxWidth.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_TxWidth, "Lbl_TxWidth")
        Me.Lbl_TxWidth.Font = Nothing
        Me.Lbl_TxWidth.Name = "Lbl_TxWidth"
        '
        'Lbl_Type_Name
        '
        Me.Lbl_Type_Name.AccessibleDescription = Nothing
        Me.Lbl_Type_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Type_Name, "Lbl_Type_Name")
        Me.Lbl_Type_Name.Font = Nothing
        Me.Lbl_Type_Name.Name = "Lbl_Type_Name"
        '
        'Lbl_Volts_Name
        '
        Me.Lbl_Volts_Name.AccessibleDescription = Nothing
        Me.Lbl_Volts_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Volts_Name, "Lbl_Volts_Name")
        Me.Lbl_Volts_Name.Font = Nothing
        Me.Lbl_Volts_Name.Name = "Lbl_Volts_Name"
        '
        'Lbl_Edge_Name
        '
        Me.Lbl_Edge_Name.AccessibleDescription = Nothing
        Me.Lbl_Edge_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Edge_Name, "Lbl_Edge_Name")
        Me.Lbl_Edge_Name.Font = Nothing
        Me.Lbl_Edge_Name.Name = "Lbl_Edge_Name"
        '
        'lbl_TxWidth_Name
        '
        Me.lbl_TxWidth_Name.AccessibleDescription = Nothing
        Me.lbl_TxWidth_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_TxWidth_Name, "lbl_TxWidth_Name")
        Me.lbl_TxWidth_Name.Font = Nothing
        Me.lbl_TxWidth_Name.Name = "lbl_TxWidth_Name"
        '
        'TabItem1
        '
        Me.TabItem1.AttachedControl = Me.TabControlPanel13
        Me.TabItem1.Name = "TabItem1"
        resources.ApplyResources(Me.TabItem1, "TabItem1")
        '
        'TabControlPanel12
        '
        Me.TabControlPanel12.AccessibleDescription = Nothing
        Me.TabControlPanel12.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControlPanel12, "TabControlPanel12")
        Me.TabControlPanel12.Controls.Add(Me.API_GroupBox)
        Me.TabControlPanel12.Font = Nothing
        Me.TabControlPanel12.Name = "TabControlPanel12"
        Me.TabControlPanel12.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel12.Style.BackColor2.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel12.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel12.Style.BorderColor.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabControlPanel12.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel12.Style.GradientAngle = 90
        Me.TabControlPanel12.TabItem = Me.Tab_API
        '
        'API_GroupBox
        '
        Me.API_GroupBox.AccessibleDescription = Nothing
        Me.API_GroupBox.AccessibleName = Nothing
        resources.ApplyResources(Me.API_GroupBox, "API_GroupBox")
        Me.API_GroupBox.BackColor = System.Drawing.Color.Transparent
        Me.API_GroupBox.BackgroundImage = Nothing
        Me.API_GroupBox.Controls.Add(Me.Lbl_API_DepthR)
        Me.API_GroupBox.Controls.Add(Me.Lbl_API_Dr_Label)
        Me.API_GroupBox.Controls.Add(Me.Lbl_API_KFactor_Label)
        Me.API_GroupBox.Controls.Add(Me.LBL_API_KFactor)
        Me.API_GroupBox.Controls.Add(Me.Lbl_API_DepthI)
        Me.API_GroupBox.Controls.Add(Me.Lbl_API_Di_Label)
        Me.API_GroupBox.Controls.Add(Me.Lbl_API_Mode_Label)
        Me.API_GroupBox.Controls.Add(Me.LBL_API_MODE)
        Me.API_GroupBox.Font = Nothing
        Me.API_GroupBox.Name = "API_GroupBox"
        Me.API_GroupBox.TabStop = False
        '
        'Lbl_API_DepthR
        '
        Me.Lbl_API_DepthR.AccessibleDescription = Nothing
        Me.Lbl_API_DepthR.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_API_DepthR, "Lbl_API_DepthR")
        Me.Lbl_API_DepthR.Font = Nothing
        Me.Lbl_API_DepthR.Name = "Lbl_API_DepthR"
        '
        'Lbl_API_Dr_Label
        '
        Me.Lbl_API_Dr_Label.AccessibleDescription = Nothing
        Me.Lbl_API_Dr_Label.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_API_Dr_Label, "Lbl_API_Dr_Label")
        Me.Lbl_API_Dr_Label.Font = Nothing
        Me.Lbl_API_Dr_Label.Name = "Lbl_API_Dr_Label"
        '
        'Lbl_API_KFactor_Label
        '
        Me.Lbl_API_KFactor_Label.AccessibleDescription = Nothing
        Me.Lbl_API_KFactor_Label.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_API_KFactor_Label, "Lbl_API_KFactor_Label")
        Me.Lbl_API_KFactor_Label.Font = Nothing
        Me.Lbl_API_KFactor_Label.Name = "Lbl_API_KFactor_Label"
        '
        'LBL_API_KFactor
        '
        Me.LBL_API_KFactor.AccessibleDescription = Nothing
        Me.LBL_API_KFactor.AccessibleName = Nothing
        resources.ApplyResources(Me.LBL_API_KFactor, "LBL_API_KFactor")
        Me.LBL_API_KFactor.Font = Nothing
        Me.LBL_API_KFactor.Name = "LBL_API_KFactor"
        '
        'Lbl_API_DepthI
        '
        Me.Lbl_API_DepthI.AccessibleDescription = Nothing
        Me.Lbl_API_DepthI.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_API_DepthI, "Lbl_API_DepthI")
        Me.Lbl_API_DepthI.Font = Nothing
        Me.Lbl_API_DepthI.Name = "Lbl_API_DepthI"
        '
        'Lbl_API_Di_Label
        '
        Me.Lbl_API_Di_Label.AccessibleDescription = Nothing
        Me.Lbl_API_Di_Label.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_API_Di_Label, "Lbl_API_Di_Label")
        Me.Lbl_API_Di_Label.Font = Nothing
        Me.Lbl_API_Di_Label.Name = "Lbl_API_Di_Label"
        '
        'Lbl_API_Mode_Label
        '
        Me.Lbl_API_Mode_Label.AccessibleDescription = Nothing
        Me.Lbl_API_Mode_Label.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_API_Mode_Label, "Lbl_API_Mode_Label")
        Me.Lbl_API_Mode_Label.Font = Nothing
        Me.Lbl_API_Mode_Label.Name = "Lbl_API_Mode_Label"
        '
        'LBL_API_MODE
        '
        Me.LBL_API_MODE.AccessibleDescription = Nothing
        Me.LBL_API_MODE.AccessibleName = Nothing
        resources.ApplyResources(Me.LBL_API_MODE, "LBL_API_MODE")
        Me.LBL_API_MODE.Font = Nothing
        Me.LBL_API_MODE.Name = "LBL_API_MODE"
        '
        'Tab_API
        '
        Me.Tab_API.AttachedControl = Me.TabControlPanel12
        Me.Tab_API.Name = "Tab_API"
        resources.ApplyResources(Me.Tab_API, "Tab_API")
        Me.Tab_API.Visible = False
        '
        'Ctx_Clipboard
        '
        Me.Ctx_Clipboard.AccessibleDescription = Nothing
        Me.Ctx_Clipboard.AccessibleName = Nothing
        resources.ApplyResources(Me.Ctx_Clipboard, "Ctx_Clipboard")
        Me.Ctx_Clipboard.BackgroundImage = Nothing
        Me.Ctx_Clipboard.Font = Nothing
        Me.Ctx_Clipboard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CtxMenu_ClipboardAlog})
        Me.Ctx_Clipboard.Name = "Ctx_Clipboard"
        '
        'CtxMenu_ClipboardAlog
        '
        Me.CtxMenu_ClipboardAlog.AccessibleDescription = Nothing
        Me.CtxMenu_ClipboardAlog.AccessibleName = Nothing
        resources.ApplyResources(Me.CtxMenu_ClipboardAlog, "CtxMenu_ClipboardAlog")
        Me.CtxMenu_ClipboardAlog.BackgroundImage = Nothing
        Me.CtxMenu_ClipboardAlog.Name = "CtxMenu_ClipboardAlog"
        Me.CtxMenu_ClipboardAlog.ShortcutKeyDisplayString = Nothing
        '
        'Frm_PrireTroWaveform
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = Nothing
        Me.ControlBox = False
        Me.Controls.Add(Me.Pnl_Waveform)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_PrireTroWaveform"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TransparencyKey = System.Drawing.Color.Transparent
        Me.Pnl_Waveform.ResumeLayout(False)
        Me.Pnl_Waveform.PerformLayout()
        CType(Me.Pic_ViewPort5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_ViewPort4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_ViewPort3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_ViewPort2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tab_CalibrationData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_CalibrationData.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.TabControlPanel1.PerformLayout()
        Me.TabControlPanel5.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.TabControlPanel6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabControlPanel9.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabControlPanel3.ResumeLayout(False)
        Me.GrpBox_Gate1.ResumeLayout(False)
        Me.GrpBox_Gate1.PerformLayout()
        Me.GrpBox_GateIFT.ResumeLayout(False)
        Me.GrpBox_GateIFT.PerformLayout()
        Me.GrpBox_Gate2.ResumeLayout(False)
        Me.GrpBox_Gate2.PerformLayout()
        Me.TabControlPanel10.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.TabControlPanel8.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabControlPanel11.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TabControlPanel7.ResumeLayout(False)
        Me.Grp_AWS.ResumeLayout(False)
        Me.Grp_AWS.PerformLayout()
        Me.TabControlPanel14.ResumeLayout(False)
        Me.Grp_DAC.ResumeLayout(False)
        Me.Grp_DAC.PerformLayout()
        Me.TabControlPanel2.ResumeLayout(False)
        Me.CAL_GroupBox.ResumeLayout(False)
        Me.CAL_GroupBox.PerformLayout()
        Me.TabControlPanel13.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControlPanel12.ResumeLayout(False)
        Me.API_GroupBox.ResumeLayout(False)
        Me.API_GroupBox.PerformLayout()
        Me.Ctx_Clipboard.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
''''Delcare End of Waveform Waveform DLL
