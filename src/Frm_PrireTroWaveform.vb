Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO.IsolatedStorage
Imports DevComponents.DotNetBar
Imports System.Xml.Serialization
Imports SpreadsheetGear
Imports System.Math
Imports ADODB
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_PrireTroWaveform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend WithEvents field holds Nothing until a control is assigned to it. Any method
    ''' with a Handles clause on the field is bound to whichever control the field holds at the
    ''' time, so assigning a new control moves those handlers to it and unhooks the old one. Friend
    ''' lets any code in the same assembly reach these controls, not only this form.
    ''' </summary>
    Friend WithEvents Lbl_AVGRefPoint As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGTLoss As System.Windows.Forms.Label
    ''' <summary>
    ''' Most labels come in pairs that share a stem: the one ending in _Name, and the plain one such
    ''' as Lbl_AVGTLoss.
    ''' </summary>
    Friend WithEvents Lbl_AVGTLoss_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGTBVel As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGRefSize As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGRefSize_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGTBVel_Name As System.Windows.Forms.Label
    ''' <summary>
    ''' This caption's name lacks the AVG prefix that its sibling Lbl_AVGRefPoint carries, so a
    ''' search for the AVG stem misses it.
    ''' </summary>
    Friend WithEvents Lbl_RefPoint_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGERS As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGMattDB As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGMattDB_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGERS_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGMode_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGFrequency As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGFrequency_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGMode As System.Windows.Forms.Label
    ''' <summary>
    ''' The tab items are declared beside TabControlPanel fields whose numbers run 8, 11, 12, 1, 13,
    ''' 14 through this list, so a panel's number gives no tab order.
    ''' </summary>
    Friend WithEvents TAB_AVG As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel8 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_AGC_Height As System.Windows.Forms.Label
    Friend WithEvents Lbl_AGC_Height_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_AGC_Mode_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_AGC_Mode As System.Windows.Forms.Label
    Friend WithEvents TAB_AGC As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel11 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_TCGRefGain As System.Windows.Forms.Label
    Friend WithEvents Lbl_TCGRange_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_TCGRefGain_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_TCG_Mode As System.Windows.Forms.Label
    Friend WithEvents Lbl_TCG_CurveSelect As System.Windows.Forms.Label
    Friend WithEvents Lbl_TCGDelay_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_TCG_CurveSelect_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_TCGDelay As System.Windows.Forms.Label
    Friend WithEvents Lbl_TCG_Mode_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_TCGRange As System.Windows.Forms.Label
    Friend WithEvents TAB_TCG As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel12 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents API_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_API_DepthR As System.Windows.Forms.Label
    Friend WithEvents Lbl_API_Dr_Label As System.Windows.Forms.Label
    ''' <summary>
    ''' This caption ends in _Label rather than _Name. Visual Basic identifiers ignore case, so
    ''' LBL_API_KFactor and Lbl_API_KFactor would be the same name, and no second field spelled that
    ''' way could sit beside it.
    ''' </summary>
    Friend WithEvents Lbl_API_KFactor_Label As System.Windows.Forms.Label
    Friend WithEvents LBL_API_KFactor As System.Windows.Forms.Label
    Friend WithEvents Lbl_API_DepthI As System.Windows.Forms.Label
    Friend WithEvents Lbl_API_Di_Label As System.Windows.Forms.Label
    Friend WithEvents Lbl_API_Mode_Label As System.Windows.Forms.Label
    ''' <summary>
    ''' LBL_API_MODE is written in capitals, unlike most fields here. Because names ignore case, any
    ''' casing of it in code refers to this one field.
    ''' </summary>
    Friend WithEvents LBL_API_MODE As System.Windows.Forms.Label
    Friend WithEvents Tab_API As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TAB_NOTES As DevComponents.DotNetBar.TabItem
    Friend WithEvents Lbl_Probe As System.Windows.Forms.Label
    Friend WithEvents Lbl_Location As System.Windows.Forms.Label
    Friend WithEvents Lbl_OperName As System.Windows.Forms.Label
    Friend WithEvents Lbl_label As System.Windows.Forms.Label
    Friend WithEvents Txt_Probe As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Location As System.Windows.Forms.TextBox
    Friend WithEvents Txt_OperName As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Label As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Notes As System.Windows.Forms.Label
    Friend WithEvents Txt_Notes3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Notes2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Notes1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ImageList is a plain component rather than a control, so it takes no place on the form's
    ''' surface.
    ''' </summary>
    Friend WithEvents ILT_Selected As System.Windows.Forms.ImageList
    Friend WithEvents TabControlPanel13 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem1 As DevComponents.DotNetBar.TabItem
    ''' <summary>
    ''' The context menu and its single item are both WithEvents, so a Handles clause can bind to
    ''' the item's Click as well as to the menu's own events such as Opening.
    ''' </summary>
    Friend WithEvents Ctx_Clipboard As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CtxMenu_ClipboardAlog As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The viewport boxes are declared in the order 4, 3, 2, 5. Declaration order has no effect on
    ''' their layout or on their events.
    ''' </summary>
    Friend WithEvents Pic_ViewPort4 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_ViewPort3 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_ViewPort2 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_ViewPort5 As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_ActiveText As System.Windows.Forms.Label
    Friend WithEvents TabControlPanel14 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Grp_DAC As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_DAC_RefGain As System.Windows.Forms.Label
    Friend WithEvents Lbl_DAC_REFGain_Name As System.Windows.Forms.Label
    ''' <summary>
    ''' Lbl_DAC_Range and Lbl_DACRange are separate fields whose names differ only by an underscore.
    ''' Setting one leaves the other unchanged.
    ''' </summary>
    Friend WithEvents Lbl_DAC_Range As System.Windows.Forms.Label
    Friend WithEvents Lbl_DAC_Delay As System.Windows.Forms.Label
    Friend WithEvents Lbl_DAC_Delay_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_DACRange As System.Windows.Forms.Label
    Friend WithEvents Lbl_DACTrigger_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_DAC_Trigger As System.Windows.Forms.Label
    Friend WithEvents Lbl_DACMode_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_DAC_CurveSelect As System.Windows.Forms.Label
    ''' <summary>
    ''' This caption has no DAC in its name, although Lbl_DAC_CurveSelect pairs with it in the same
    ''' way that Lbl_TCG_CurveSelect_Name pairs with Lbl_TCG_CurveSelect.
    ''' </summary>
    Friend WithEvents Lbl_CurveSelect_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_DAC_Mode As System.Windows.Forms.Label
    Friend WithEvents TAB_DAC As DevComponents.DotNetBar.TabItem
    ''' <summary>
    ''' ButtonX comes from DotNetBar rather than Windows Forms. Its WithEvents declaration lets a
    ''' Handles clause bind to its Click.
    ''' </summary>
    Friend WithEvents Btn_Download As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Lbl_AVGRefType As System.Windows.Forms.Label
    Friend WithEvents Lbl_AVGRefType_Name As System.Windows.Forms.Label

#Region "Declarations"

    ''' <summary>
    ''' The view codes start at 1, so 0, the value of any unset Integer field, matches no view. Keep
    ''' the three values distinct, because anything that compares a mode field against them cannot
    ''' tell two equal codes apart.
    ''' </summary>
    Const AlogView As Integer = 1
    ''' <summary>
    ''' Constants declared in a class with no access modifier are Private, so these view codes can
    ''' be used only inside Frm_PrireTroWaveform, including its other partial parts.
    ''' </summary>
    Const PanelView As Integer = 2
    Const BScanView As Integer = 3

    ''' <summary>
    ''' This Boolean reads False until it is set.
    ''' </summary>
    Private DFDConnected As Boolean


    ''' <summary>
    ''' Both start at 0 until set.
    ''' </summary>
    Private GridX As Integer
    Private GridY As Integer

    ' Duel Wave form variables

    ''' <summary>
    ''' Starts at 0, as does ViewPortinFocus, and neither is checked against the size of
    ''' ViewPortPanels here. An index taken from them is only valid once that array holds at least
    ''' that many elements plus one.
    ''' </summary>
    Private SelectedViewPort As Integer

#End Region

End Class
