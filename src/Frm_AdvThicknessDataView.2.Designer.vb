Partial Class Frm_AdvThicknessDataView
    Inherits System.Windows.Forms.Form

    Friend WithEvents Pnl_background As DevComponents.DotNetBar.PanelEx
    Friend WithEvents GrdView_Thicknesses As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents Grp_ScanDetails As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents Pic_AlogViewPort As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_BScanViewPort As System.Windows.Forms.PictureBox
    Friend WithEvents Grp_MeasurmentGrid As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents Lbl_ThickLegand2 As System.Windows.Forms.Label
    Friend WithEvents Pic_ThickLegend2 As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_ThinknessLegand1 As System.Windows.Forms.Label
    Friend WithEvents Pic_ThickLegend1 As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_ThickLegand3 As System.Windows.Forms.Label
    Friend WithEvents Pic_ThickLegend3 As System.Windows.Forms.PictureBox
    Friend WithEvents CMB_GridViewColourMode As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CmbI_ScanView As DevComponents.Editors.ComboItem
    Friend WithEvents CmbI_MinMax As DevComponents.Editors.ComboItem
    Friend WithEvents CMbI_ColourRange As DevComponents.Editors.ComboItem
    Friend WithEvents Grp_RangeCheck As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents Lbl_MinValue As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl_MaxValue As DevComponents.DotNetBar.LabelX
    Friend WithEvents Btn_AutoRange As DevComponents.DotNetBar.ButtonX
    Friend WithEvents CDL_ColourPicker As System.Windows.Forms.ColorDialog
    Friend WithEvents Btn_AutoMinMax As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Txt_Rangebox1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rangebox2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rangebox3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rangebox4 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rangebox5 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rangebox6 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rangebox7 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rangebox8 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rangebox9 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rangebox10 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_RangeboxMin As System.Windows.Forms.TextBox
    Friend WithEvents Txt_RangeboxMax As System.Windows.Forms.TextBox
    Friend WithEvents Btn_CopytoClip As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Grp_Calibration As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents Dlg_OpenInspectionPlan As System.Windows.Forms.OpenFileDialog
End Class
