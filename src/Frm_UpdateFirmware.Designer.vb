<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_UpdateFirmware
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_UpdateFirmware))
        Me.txt_Model = New System.Windows.Forms.Label
        Me.txt_serial = New System.Windows.Forms.Label
        Me.txt_Softver = New System.Windows.Forms.Label
        Me.LBL_Model = New System.Windows.Forms.Label
        Me.LBL_SerialNum = New System.Windows.Forms.Label
        Me.LBL_SoftVer = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LBL_ALOGS = New System.Windows.Forms.Label
        Me.LBL_Panels = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.txt_Alogs = New System.Windows.Forms.Label
        Me.txt_Panels = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.LBL_AvailSWVersion = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Btn_UpdateSet = New System.Windows.Forms.Button
        Me.Pnl_Upgrade = New DevComponents.DotNetBar.PanelEx
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Lbl_Internet_Warning = New System.Windows.Forms.Label
        Me.Grp_DFDInformation = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Pnl_Upgrade.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_DFDInformation.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_Model
        '
        resources.ApplyResources(Me.txt_Model, "txt_Model")
        Me.txt_Model.Name = "txt_Model"
        '
        'txt_serial
        '
        resources.ApplyResources(Me.txt_serial, "txt_serial")
        Me.txt_serial.Name = "txt_serial"
        '
        'txt_Softver
        '
        resources.ApplyResources(Me.txt_Softver, "txt_Softver")
        Me.txt_Softver.Name = "txt_Softver"
        '
        'LBL_Model
        '
        resources.ApplyResources(Me.LBL_Model, "LBL_Model")
        Me.LBL_Model.Name = "LBL_Model"
        '
        'LBL_SerialNum
        '
        resources.ApplyResources(Me.LBL_SerialNum, "LBL_SerialNum")
        Me.LBL_SerialNum.Name = "LBL_SerialNum"
        '
        'LBL_SoftVer
        '
        resources.ApplyResources(Me.LBL_SoftVer, "LBL_SoftVer")
        Me.LBL_SoftVer.Name = "LBL_SoftVer"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LBL_ALOGS)
        Me.GroupBox1.Controls.Add(Me.LBL_Panels)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.txt_Alogs)
        Me.GroupBox1.Controls.Add(Me.txt_Panels)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.UseWaitCursor = True
        '
        'LBL_ALOGS
        '
        resources.ApplyResources(Me.LBL_ALOGS, "LBL_ALOGS")
        Me.LBL_ALOGS.Name = "LBL_ALOGS"
        Me.LBL_ALOGS.UseWaitCursor = True
        '
        'LBL_Panels
        '
        resources.ApplyResources(Me.LBL_Panels, "LBL_Panels")
        Me.LBL_Panels.Name = "LBL_Panels"
        Me.LBL_Panels.UseWaitCursor = True
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.UseWaitCursor = True
        '
        'txt_Alogs
        '
        resources.ApplyResources(Me.txt_Alogs, "txt_Alogs")
        Me.txt_Alogs.Name = "txt_Alogs"
        Me.txt_Alogs.UseWaitCursor = True
        '
        'txt_Panels
        '
        resources.ApplyResources(Me.txt_Panels, "txt_Panels")
        Me.txt_Panels.Name = "txt_Panels"
        Me.txt_Panels.UseWaitCursor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LBL_AvailSWVersion)
        Me.GroupBox2.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'LBL_AvailSWVersion
        '
        resources.ApplyResources(Me.LBL_AvailSWVersion, "LBL_AvailSWVersion")
        Me.LBL_AvailSWVersion.Name = "LBL_AvailSWVersion"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Btn_UpdateSet
        '
        resources.ApplyResources(Me.Btn_UpdateSet, "Btn_UpdateSet")
        Me.Btn_UpdateSet.Name = "Btn_UpdateSet"
        Me.Btn_UpdateSet.UseVisualStyleBackColor = True
        '
        'Pnl_Upgrade
        '
        Me.Pnl_Upgrade.CanvasColor = System.Drawing.SystemColors.Control
        Me.Pnl_Upgrade.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Pnl_Upgrade.Controls.Add(Me.PictureBox2)
        Me.Pnl_Upgrade.Controls.Add(Me.Lbl_Internet_Warning)
        Me.Pnl_Upgrade.Controls.Add(Me.GroupBox2)
        Me.Pnl_Upgrade.Controls.Add(Me.Btn_UpdateSet)
        Me.Pnl_Upgrade.Controls.Add(Me.Grp_DFDInformation)
        Me.Pnl_Upgrade.Controls.Add(Me.GroupBox1)
        Me.Pnl_Upgrade.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.Pnl_Upgrade, "Pnl_Upgrade")
        Me.Pnl_Upgrade.Name = "Pnl_Upgrade"
        Me.Pnl_Upgrade.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Pnl_Upgrade.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Pnl_Upgrade.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Pnl_Upgrade.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Pnl_Upgrade.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Pnl_Upgrade.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Pnl_Upgrade.Style.GradientAngle = 90
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'Lbl_Internet_Warning
        '
        resources.ApplyResources(Me.Lbl_Internet_Warning, "Lbl_Internet_Warning")
        Me.Lbl_Internet_Warning.Name = "Lbl_Internet_Warning"
        '
        'Grp_DFDInformation
        '
        Me.Grp_DFDInformation.Controls.Add(Me.LBL_SerialNum)
        Me.Grp_DFDInformation.Controls.Add(Me.txt_Model)
        Me.Grp_DFDInformation.Controls.Add(Me.txt_serial)
        Me.Grp_DFDInformation.Controls.Add(Me.txt_Softver)
        Me.Grp_DFDInformation.Controls.Add(Me.LBL_SoftVer)
        Me.Grp_DFDInformation.Controls.Add(Me.LBL_Model)
        resources.ApplyResources(Me.Grp_DFDInformation, "Grp_DFDInformation")
        Me.Grp_DFDInformation.Name = "Grp_DFDInformation"
        Me.Grp_DFDInformation.TabStop = False
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Frm_UpdateFirmware
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Pnl_Upgrade)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_UpdateFirmware"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Pnl_Upgrade.ResumeLayout(False)
        Me.Pnl_Upgrade.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_DFDInformation.ResumeLayout(False)
        Me.Grp_DFDInformation.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_Model As System.Windows.Forms.Label
    Friend WithEvents txt_serial As System.Windows.Forms.Label
    Friend WithEvents txt_Softver As System.Windows.Forms.Label
    Friend WithEvents LBL_Model As System.Windows.Forms.Label
    Friend WithEvents LBL_SerialNum As System.Windows.Forms.Label
    Friend WithEvents LBL_SoftVer As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_Alogs As System.Windows.Forms.Label
    Friend WithEvents txt_Panels As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_ALOGS As System.Windows.Forms.Label
    Friend WithEvents LBL_Panels As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_AvailSWVersion As System.Windows.Forms.Label
    Friend WithEvents Btn_UpdateSet As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Pnl_Upgrade As DevComponents.DotNetBar.PanelEx
    Friend WithEvents Grp_DFDInformation As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_Internet_Warning As System.Windows.Forms.Label
End Class
