<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_PrireTroHomePage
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_PrireTroHomePage))
        Me.Pnl_Background = New DevComponents.DotNetBar.PanelEx
        Me.Label1 = New System.Windows.Forms.Label
        Me.Grp_Maintaince = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.Btn_DSeriesLicence = New DevComponents.DotNetBar.ButtonX
        Me.Btn_System_Update = New DevComponents.DotNetBar.ButtonX
        Me.GroupPanel2 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.Btn_InspectTransfer = New DevComponents.DotNetBar.ButtonX
        Me.Lbl_ConnectedSoftware = New DevComponents.DotNetBar.LabelX
        Me.Lbl_ConnectedSerial = New DevComponents.DotNetBar.LabelX
        Me.Lbl_ConnectedModel = New DevComponents.DotNetBar.LabelX
        Me.Btn_ConnectDFD = New DevComponents.DotNetBar.ButtonX
        Me.Btn_Off_Thickness = New DevComponents.DotNetBar.ButtonX
        Me.Btn_APB_View = New DevComponents.DotNetBar.ButtonX
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Pic_LansaraLogo = New System.Windows.Forms.PictureBox
        Me.ImgList_APBBtnImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgList_Button = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgList_Thickness = New System.Windows.Forms.ImageList(Me.components)
        Me.Pnl_Background.SuspendLayout()
        Me.Grp_Maintaince.SuspendLayout()
        Me.GroupPanel2.SuspendLayout()
        CType(Me.Pic_LansaraLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pnl_Background
        '
        Me.Pnl_Background.CanvasColor = System.Drawing.SystemColors.Control
        Me.Pnl_Background.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Pnl_Background.Controls.Add(Me.Label1)
        Me.Pnl_Background.Controls.Add(Me.Grp_Maintaince)
        Me.Pnl_Background.Controls.Add(Me.GroupPanel2)
        Me.Pnl_Background.Controls.Add(Me.Pic_LansaraLogo)
        Me.Pnl_Background.Location = New System.Drawing.Point(0, 0)
        Me.Pnl_Background.Name = "Pnl_Background"
        Me.Pnl_Background.Size = New System.Drawing.Size(1024, 632)
        '
        '
        '
        Me.Pnl_Background.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Pnl_Background.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Pnl_Background.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Pnl_Background.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Pnl_Background.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Pnl_Background.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Pnl_Background.Style.GradientAngle = 90
        Me.Pnl_Background.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(848, 559)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 36)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "PrireTro"
        '
        'Grp_Maintaince
        '
        Me.Grp_Maintaince.CanvasColor = System.Drawing.Color.Transparent
        Me.Grp_Maintaince.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Grp_Maintaince.Controls.Add(Me.Btn_DSeriesLicence)
        Me.Grp_Maintaince.Controls.Add(Me.Btn_System_Update)
        Me.Grp_Maintaince.DrawTitleBox = False
        Me.Grp_Maintaince.Location = New System.Drawing.Point(33, 331)
        Me.Grp_Maintaince.Name = "Grp_Maintaince"
        Me.Grp_Maintaince.Size = New System.Drawing.Size(406, 137)
        '
        '
        '
        Me.Grp_Maintaince.Style.BackColor = System.Drawing.Color.Transparent
        Me.Grp_Maintaince.Style.BackColor2 = System.Drawing.Color.Transparent
        Me.Grp_Maintaince.Style.BackColorGradientAngle = 90
        Me.Grp_Maintaince.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Maintaince.Style.BorderBottomWidth = 1
        Me.Grp_Maintaince.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Grp_Maintaince.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Maintaince.Style.BorderLeftWidth = 1
        Me.Grp_Maintaince.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Maintaince.Style.BorderRightWidth = 1
        Me.Grp_Maintaince.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Grp_Maintaince.Style.BorderTopWidth = 1
        Me.Grp_Maintaince.Style.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_Maintaince.Style.CornerDiameter = 4
        Me.Grp_Maintaince.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.Grp_Maintaince.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Grp_Maintaince.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.Grp_Maintaince.StyleMouseDown.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        '
        '
        '
        Me.Grp_Maintaince.StyleMouseOver.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Grp_Maintaince.TabIndex = 3
        Me.Grp_Maintaince.Text = "DFD Configuration"
        Me.Grp_Maintaince.Visible = False
        '
        'Btn_DSeriesLicence
        '
        Me.Btn_DSeriesLicence.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_DSeriesLicence.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.Btn_DSeriesLicence.Image = Global.ZALNOTIX.My.Resources.Resources.DownloadKeycode
        Me.Btn_DSeriesLicence.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.Btn_DSeriesLicence.Location = New System.Drawing.Point(12, 3)
        Me.Btn_DSeriesLicence.Name = "Btn_DSeriesLicence"
        Me.Btn_DSeriesLicence.Size = New System.Drawing.Size(88, 102)
        Me.Btn_DSeriesLicence.TabIndex = 5
        Me.Btn_DSeriesLicence.Text = "D-Series Option Update"
        Me.Btn_DSeriesLicence.Visible = False
        '
        'Btn_System_Update
        '
        Me.Btn_System_Update.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_System_Update.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.Btn_System_Update.Enabled = False
        Me.Btn_System_Update.Image = Global.ZALNOTIX.My.Resources.Resources.SoftwareUpdate
        Me.Btn_System_Update.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.Btn_System_Update.Location = New System.Drawing.Point(122, 3)
        Me.Btn_System_Update.Name = "Btn_System_Update"
        Me.Btn_System_Update.Size = New System.Drawing.Size(88, 102)
        Me.Btn_System_Update.TabIndex = 4
        Me.Btn_System_Update.Text = "DFD Software Update"
        Me.Btn_System_Update.Visible = False
        '
        'GroupPanel2
        '
        Me.GroupPanel2.CanvasColor = System.Drawing.Color.Transparent
        Me.GroupPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel2.Controls.Add(Me.Btn_InspectTransfer)
        Me.GroupPanel2.Controls.Add(Me.Lbl_ConnectedSoftware)
        Me.GroupPanel2.Controls.Add(Me.Lbl_ConnectedSerial)
        Me.GroupPanel2.Controls.Add(Me.Lbl_ConnectedModel)
        Me.GroupPanel2.Controls.Add(Me.Btn_ConnectDFD)
        Me.GroupPanel2.Controls.Add(Me.Btn_Off_Thickness)
        Me.GroupPanel2.Controls.Add(Me.Btn_APB_View)
        Me.GroupPanel2.Controls.Add(Me.ShapeContainer1)
        Me.GroupPanel2.DrawTitleBox = False
        Me.GroupPanel2.Location = New System.Drawing.Point(33, 27)
        Me.GroupPanel2.Name = "GroupPanel2"
        Me.GroupPanel2.Size = New System.Drawing.Size(565, 289)
        '
        '
        '
        Me.GroupPanel2.Style.BackColor = System.Drawing.Color.Transparent
        Me.GroupPanel2.Style.BackColor2 = System.Drawing.Color.Transparent
        Me.GroupPanel2.Style.BackColorGradientAngle = 90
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
        '
        '
        '
        Me.GroupPanel2.StyleMouseOver.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.GroupPanel2.TabIndex = 2
        Me.GroupPanel2.Text = "Data Analysis"
        '
        'Btn_InspectTransfer
        '
        Me.Btn_InspectTransfer.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_InspectTransfer.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.Btn_InspectTransfer.Enabled = False
        Me.Btn_InspectTransfer.Image = CType(resources.GetObject("Btn_InspectTransfer.Image"), System.Drawing.Image)
        Me.Btn_InspectTransfer.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.Btn_InspectTransfer.Location = New System.Drawing.Point(197, 142)
        Me.Btn_InspectTransfer.Name = "Btn_InspectTransfer"
        Me.Btn_InspectTransfer.Size = New System.Drawing.Size(88, 102)
        Me.Btn_InspectTransfer.TabIndex = 9
        Me.Btn_InspectTransfer.Text = "Transfer Inspection Plan"
        Me.Btn_InspectTransfer.Visible = False
        '
        'Lbl_ConnectedSoftware
        '
        '
        '
        '
        Me.Lbl_ConnectedSoftware.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_ConnectedSoftware.Location = New System.Drawing.Point(22, 160)
        Me.Lbl_ConnectedSoftware.Name = "Lbl_ConnectedSoftware"
        Me.Lbl_ConnectedSoftware.Size = New System.Drawing.Size(120, 15)
        Me.Lbl_ConnectedSoftware.TabIndex = 10
        Me.Lbl_ConnectedSoftware.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'Lbl_ConnectedSerial
        '
        '
        '
        '
        Me.Lbl_ConnectedSerial.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_ConnectedSerial.Location = New System.Drawing.Point(22, 142)
        Me.Lbl_ConnectedSerial.Name = "Lbl_ConnectedSerial"
        Me.Lbl_ConnectedSerial.Size = New System.Drawing.Size(120, 15)
        Me.Lbl_ConnectedSerial.TabIndex = 9
        Me.Lbl_ConnectedSerial.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'Lbl_ConnectedModel
        '
        '
        '
        '
        Me.Lbl_ConnectedModel.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_ConnectedModel.Location = New System.Drawing.Point(22, 124)
        Me.Lbl_ConnectedModel.Name = "Lbl_ConnectedModel"
        Me.Lbl_ConnectedModel.Size = New System.Drawing.Size(120, 15)
        Me.Lbl_ConnectedModel.TabIndex = 8
        Me.Lbl_ConnectedModel.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'Btn_ConnectDFD
        '
        Me.Btn_ConnectDFD.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_ConnectDFD.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.Btn_ConnectDFD.Image = Global.ZALNOTIX.My.Resources.Resources.DFD_Connect64
        Me.Btn_ConnectDFD.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.Btn_ConnectDFD.Location = New System.Drawing.Point(35, 18)
        Me.Btn_ConnectDFD.Name = "Btn_ConnectDFD"
        Me.Btn_ConnectDFD.Size = New System.Drawing.Size(88, 102)
        Me.Btn_ConnectDFD.TabIndex = 3
        Me.Btn_ConnectDFD.Text = "Connect"
        '
        'Btn_Off_Thickness
        '
        Me.Btn_Off_Thickness.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_Off_Thickness.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.Btn_Off_Thickness.Enabled = False
        Me.Btn_Off_Thickness.Image = Global.ZALNOTIX.My.Resources.Resources.Thickness
        Me.Btn_Off_Thickness.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.Btn_Off_Thickness.Location = New System.Drawing.Point(348, 142)
        Me.Btn_Off_Thickness.Name = "Btn_Off_Thickness"
        Me.Btn_Off_Thickness.Size = New System.Drawing.Size(88, 102)
        Me.Btn_Off_Thickness.TabIndex = 5
        Me.Btn_Off_Thickness.Text = "Thickness Measurements"
        '
        'Btn_APB_View
        '
        Me.Btn_APB_View.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_APB_View.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.Btn_APB_View.Image = Global.ZALNOTIX.My.Resources.Resources.ViewAlogPanels
        Me.Btn_APB_View.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.Btn_APB_View.Location = New System.Drawing.Point(348, 18)
        Me.Btn_APB_View.Name = "Btn_APB_View"
        Me.Btn_APB_View.Size = New System.Drawing.Size(88, 102)
        Me.Btn_APB_View.TabIndex = 4
        Me.Btn_APB_View.Text = "Alog && Panel View"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape3, Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(559, 268)
        Me.ShapeContainer1.TabIndex = 11
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape3
        '
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 122
        Me.LineShape3.X2 = 362
        Me.LineShape3.Y1 = 69
        Me.LineShape3.Y2 = 69
        '
        'LineShape2
        '
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 145
        Me.LineShape2.X2 = 400
        Me.LineShape2.Y1 = 189
        Me.LineShape2.Y2 = 189
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 145
        Me.LineShape1.X2 = 145
        Me.LineShape1.Y1 = 70
        Me.LineShape1.Y2 = 188
        '
        'Pic_LansaraLogo
        '
        Me.Pic_LansaraLogo.Image = Global.ZALNOTIX.My.Resources.Resources.Lansara_Logo
        Me.Pic_LansaraLogo.Location = New System.Drawing.Point(813, 434)
        Me.Pic_LansaraLogo.Name = "Pic_LansaraLogo"
        Me.Pic_LansaraLogo.Size = New System.Drawing.Size(184, 122)
        Me.Pic_LansaraLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_LansaraLogo.TabIndex = 0
        Me.Pic_LansaraLogo.TabStop = False
        '
        'ImgList_APBBtnImages
        '
        Me.ImgList_APBBtnImages.ImageStream = CType(resources.GetObject("ImgList_APBBtnImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList_APBBtnImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList_APBBtnImages.Images.SetKeyName(0, "ViewAlogPanels.png")
        Me.ImgList_APBBtnImages.Images.SetKeyName(1, "StoreView_Icon.png")
        '
        'ImgList_Button
        '
        Me.ImgList_Button.ImageStream = CType(resources.GetObject("ImgList_Button.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList_Button.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList_Button.Images.SetKeyName(0, "DFD_Connect64.png")
        Me.ImgList_Button.Images.SetKeyName(1, "DFD_DisConnect64.png")
        '
        'ImgList_Thickness
        '
        Me.ImgList_Thickness.ImageStream = CType(resources.GetObject("ImgList_Thickness.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList_Thickness.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList_Thickness.Images.SetKeyName(0, "Thickness.png")
        Me.ImgList_Thickness.Images.SetKeyName(1, "CreateInspectionPlan_32.png")
        '
        'Frm_PrireTroHomePage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 632)
        Me.Controls.Add(Me.Pnl_Background)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_PrireTroHomePage"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "PrireTroHomePage"
        Me.Pnl_Background.ResumeLayout(False)
        Me.Pnl_Background.PerformLayout()
        Me.Grp_Maintaince.ResumeLayout(False)
        Me.GroupPanel2.ResumeLayout(False)
        CType(Me.Pic_LansaraLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pnl_Background As DevComponents.DotNetBar.PanelEx
    Friend WithEvents Pic_LansaraLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupPanel2 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents Btn_Off_Thickness As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Btn_APB_View As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Btn_ConnectDFD As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Grp_Maintaince As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents Btn_DSeriesLicence As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Btn_System_Update As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_ConnectedSoftware As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl_ConnectedSerial As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl_ConnectedModel As DevComponents.DotNetBar.LabelX
    Friend WithEvents ImgList_APBBtnImages As System.Windows.Forms.ImageList
    Friend WithEvents ImgList_Button As System.Windows.Forms.ImageList
    Friend WithEvents ImgList_Thickness As System.Windows.Forms.ImageList
    Friend WithEvents Btn_InspectTransfer As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
End Class
