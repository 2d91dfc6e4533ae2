<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_NumericThickness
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_NumericThickness))
        Me.BtnDownload = New System.Windows.Forms.Button
        Me.Cmb_Location = New System.Windows.Forms.ComboBox
        Me.Lbl_Location = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Btn_PrintGrid = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Lbl_Status = New System.Windows.Forms.Label
        Me.Flx_ThicknessData = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Dlg_Savefile = New System.Windows.Forms.SaveFileDialog
        Me.Pnl_Waveform = New DevComponents.DotNetBar.PanelEx
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.Flx_ThicknessData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Waveform.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnDownload
        '
        resources.ApplyResources(Me.BtnDownload, "BtnDownload")
        Me.BtnDownload.Name = "BtnDownload"
        Me.BtnDownload.UseVisualStyleBackColor = True
        '
        'Cmb_Location
        '
        Me.Cmb_Location.FormattingEnabled = True
        Me.Cmb_Location.Items.AddRange(New Object() {resources.GetString("Cmb_Location.Items"), resources.GetString("Cmb_Location.Items1"), resources.GetString("Cmb_Location.Items2"), resources.GetString("Cmb_Location.Items3"), resources.GetString("Cmb_Location.Items4"), resources.GetString("Cmb_Location.Items5"), resources.GetString("Cmb_Location.Items6"), resources.GetString("Cmb_Location.Items7"), resources.GetString("Cmb_Location.Items8"), resources.GetString("Cmb_Location.Items9"), resources.GetString("Cmb_Location.Items10"), resources.GetString("Cmb_Location.Items11"), resources.GetString("Cmb_Location.Items12"), resources.GetString("Cmb_Location.Items13")})
        resources.ApplyResources(Me.Cmb_Location, "Cmb_Location")
        Me.Cmb_Location.Name = "Cmb_Location"
        '
        'Lbl_Location
        '
        resources.ApplyResources(Me.Lbl_Location, "Lbl_Location")
        Me.Lbl_Location.Name = "Lbl_Location"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Btn_PrintGrid)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Lbl_Status)
        Me.GroupBox1.Controls.Add(Me.BtnDownload)
        Me.GroupBox1.Controls.Add(Me.Lbl_Location)
        Me.GroupBox1.Controls.Add(Me.Cmb_Location)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Btn_PrintGrid
        '
        resources.ApplyResources(Me.Btn_PrintGrid, "Btn_PrintGrid")
        Me.Btn_PrintGrid.Name = "Btn_PrintGrid"
        Me.Btn_PrintGrid.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Lbl_Status
        '
        resources.ApplyResources(Me.Lbl_Status, "Lbl_Status")
        Me.Lbl_Status.Name = "Lbl_Status"
        '
        'Flx_ThicknessData
        '
        resources.ApplyResources(Me.Flx_ThicknessData, "Flx_ThicknessData")
        Me.Flx_ThicknessData.Name = "Flx_ThicknessData"
        Me.Flx_ThicknessData.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("Flx_ThicknessData.Styles"))
        '
        'Dlg_Savefile
        '
        resources.ApplyResources(Me.Dlg_Savefile, "Dlg_Savefile")
        '
        'Pnl_Waveform
        '
        Me.Pnl_Waveform.CanvasColor = System.Drawing.SystemColors.Control
        Me.Pnl_Waveform.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Pnl_Waveform.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.Pnl_Waveform, "Pnl_Waveform")
        Me.Pnl_Waveform.Name = "Pnl_Waveform"
        Me.Pnl_Waveform.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Pnl_Waveform.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Pnl_Waveform.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Pnl_Waveform.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Pnl_Waveform.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Pnl_Waveform.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Pnl_Waveform.Style.GradientAngle = 90
        '
        'Frm_NumericThickness
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Flx_ThicknessData)
        Me.Controls.Add(Me.Pnl_Waveform)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Frm_NumericThickness"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Flx_ThicknessData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Waveform.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnDownload As System.Windows.Forms.Button
    Friend WithEvents Cmb_Location As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_Location As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_Status As System.Windows.Forms.Label
    Friend WithEvents Flx_ThicknessData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Dlg_Savefile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Btn_PrintGrid As System.Windows.Forms.Button
    Friend WithEvents Pnl_Waveform As DevComponents.DotNetBar.PanelEx
    Friend WithEvents Timer As System.Windows.Forms.Timer
End Class
