' Hosts the main window: a ribbon menu whose tabs switch which child form is embedded in
' Pnl_SDLiteMainControl, with CurrentDisplayed holding the form now shown. The constructor applies
' the culture stored in the registry before the designer builds the controls, and Load restores
' the ribbon theme, checks whether Word automation can start and shows the home page. Each
' *_display method hides the current form, re-parents the next one into the panel and calls
' DisplayMenuTabs so only its own ribbon tabs show. Most ribbon buttons forward to methods of the
' embedded forms. DFDConnected is shared by the device removal handler and the close path to
' decide whether communications must be shut down.
Imports System.Resources
Imports System.Globalization
Imports System.Threading
Imports VillaSoft.Framework.DeviceNotification
Imports System.ComponentModel
Imports Microsoft.Win32

Partial Public Class Frm_MainContainer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read in Load: while False, the OpenOffice ribbon bar is hidden. It must be set True before
    ''' Load runs for that bar to stay visible.
    ''' </summary>
    Dim OpenOfficeAvailable As Boolean = False
    ''' <summary>
    ''' Set through Set_DFDConnected_State. CloseApp reads it to decide whether Close_Comms must
    ''' run, and the device removal handler resets it to False.
    ''' </summary>
    Dim DFDConnected As Boolean = False
    ''' <summary>
    ''' Passed to VSDeviceNotification in New, which uses it to register this form for device
    ''' notifications.
    ''' </summary>
    Private Shared GUID_VSAPPLAUNCH As New Guid("542cfad4-11af-4b4b-bb15-b216cb34ad54")
    ''' <summary>
    ''' Result of IsWordAvailable, taken once in Load. When False, the Word export and quick print
    ''' bars are hidden.
    ''' </summary>
    Private WordAvailable As Boolean = False
    ''' <summary>
    ''' Maps each position in Cmb_InspectionPlans to the InspectionPlans index it shows, because
    ''' entries are labelled by location, not by plan number. Starts with a single slot and grows as
    ''' the Integer overload of Cmb_InspectionPlans_AddItem adds entries.
    ''' </summary>
    Private Cmb_InspectionPlans_ItemsIndex(0) As Integer


    ''' <summary>
    ''' Culture must be set before InitializeComponent. The designer code loads localized resources
    ''' using CurrentUICulture, so this order makes the stored language apply to every control. If
    ''' the Lang value is empty, en-GB is used. The UI culture copies the formatting culture, so
    ''' number and date formats follow the same language.
    ''' </summary>
    Public Sub New()
        Dim ConfigValue As String
        Dim ManchineName As String = ""
        ConfigValue = RegValue(RegistryHive.LocalMachine, "SOFTWARE\Lansara\PRIRETRO\", "Lang", ManchineName)
        If ConfigValue = "" Then ConfigValue = "en-GB"
        Thread.CurrentThread.CurrentCulture = New CultureInfo(ConfigValue)
        Thread.CurrentThread.CurrentUICulture = Thread.CurrentThread.CurrentCulture

        ' The Removed handler further down reacts to this object's events, so it must exist before
        ' the form starts processing messages.
        m_DeviceNotification = New VSDeviceNotification(Me, GUID_VSAPPLAUNCH) ' Registers to receive notifications.
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

 
    ''' <summary>
    ''' The four data setup calls run before any view is shown. This is because the home page
    ''' becomes CurrentDisplayed here, and every later *_display method hides CurrentDisplayed
    ''' first, so it must be set before any of them runs.
    ''' </summary>
    Private Sub Frm_MainContainer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ConfigValue As String
        Load_Unit_Names()
        redimention_arrays()
        ReInitialise_PCData()
        Redimention_InspectionPlans()
        WordAvailable = IsWordAvailable()
        ' Word is started through COM at startup. If that fails, the features that depend on it
        ' are hidden rather than left to fail later.
        If WordAvailable = False Then
            RBar_Export.Visible = False
            Rbar_QuickPrint.Visible = False
        End If

        If Not OpenOfficeAvailable Then
            Rbar_OpenOffice.Visible = False
        End If

        ' Restores the theme that the Ctxm_* handlers saved as an integer under the Theme value.
        Rib_Menu.Office2007ColorTable = CInt(RegValue(RegistryHive.LocalMachine, "SOFTWARE\Lansara\PRIRETRO\", "Theme", ConfigValue))
        Rib_Menu.SelectedRibbonTabItem = RTab_Settings
        Frm_PrireTroHomePage.Size = Pnl_SDLiteMainControl.Size
        ' A Form has to stop being top-level before it can take a control as its Parent. WinForms
        ' refuses to add a top-level form to a control, so this line must come before the Parent
        ' assignment.
        Frm_PrireTroHomePage.TopLevel = False
        Frm_PrireTroHomePage.Parent = Pnl_SDLiteMainControl
        CurrentDisplayed = Frm_PrireTroHomePage
        Frm_PrireTroHomePage.Show()
    End Sub


    ''' <summary>
    ''' A right-click on the ribbon opens the theme menu. RTab_Settings_MouseDown does the same for
    ''' the settings tab.
    ''' </summary>
    Private Sub Rib_MainMenu_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Rib_Menu.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Ctx_MenuTheme.Refresh()
            Ctx_MenuTheme.Show()
        End If
    End Sub

    ''' <summary>
    ''' Called with False by the device removal handler. Other callers set it when a connection is
    ''' made or closed.
    ''' </summary>
    Public Sub Set_DFDConnected_State(ByVal State As Boolean)
        DFDConnected = State
    End Sub

    Public Function Get_DFDConnected_State() As Boolean
        Return DFDConnected
    End Function

    Private Sub Rib_MainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rib_Menu.Click
#If DEBUG Then
        MsgBox("This has been Clicksed")
#End If
    End Sub

    ''' <summary>
    ''' MousePosition is in screen coordinates, so the menu is moved to where the pointer is once it
    ''' has opened.
    ''' </summary>
    Private Sub Ctx_MenuTheme_Opened(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ctx_MenuTheme.Opened
        Ctx_MenuTheme.Left = MousePosition.X
        Ctx_MenuTheme.Top = MousePosition.Y
    End Sub

    ''' <summary>
    ''' Each theme handler applies the scheme at once and saves its integer value under Theme, which
    ''' Load reads on the next start. The Boolean returned by WriteToRegistry is not checked.
    ''' </summary>
    Private Sub Ctxm_Blue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ctxm_Blue.Click
        Rib_Menu.Office2007ColorTable = DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.Blue
        Dim setting As Boolean = WriteToRegistry(RegistryHive.LocalMachine, "SOFTWARE\Lansara\PRIRETRO\", "Theme", CInt(DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.Blue))
    End Sub

    Private Sub Ctxm_Black_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ctxm_Black.Click
        Rib_Menu.Office2007ColorTable = DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.Black
        Dim setting As Boolean = WriteToRegistry(RegistryHive.LocalMachine, "SOFTWARE\Lansara\PRIRETRO\", "Theme", CInt(DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.Black))
    End Sub

    Private Sub Ctxm_Silver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ctxm_Silver.Click
        Rib_Menu.Office2007ColorTable = DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.Silver
        Dim setting As Boolean = WriteToRegistry(RegistryHive.LocalMachine, "SOFTWARE\Lansara\PRIRETRO\", "Theme", CInt(DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.Silver))
    End Sub

    Private Sub Ctxm_VistaGlass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ctxm_VistaGlass.Click
        Rib_Menu.Office2007ColorTable = DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.VistaGlass
        Dim setting As Boolean = WriteToRegistry(RegistryHive.LocalMachine, "SOFTWARE\Lansara\PRIRETRO\", "Theme", CInt(DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.VistaGlass))
    End Sub

    Private Sub RTab_Settings_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTab_Settings.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Ctx_MenuTheme.Refresh()
            Ctx_MenuTheme.Show()
        End If
    End Sub

    ''' <summary>
    ''' The chosen language's culture name is stored in the registry value Lang, which New reads
    ''' at the next start. Cultures follows the order of the cmb_Languages items.
    ''' </summary>
    Private Sub cmb_Languages_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Languages.SelectedIndexChanged
        ' The item order in cmb_Languages and the order of this array must match. Adding a
        ' language needs an entry at the same position in both.
        Dim Cultures() As String = {"en-GB", "fr-FR", "es-ES", "de-DE", "ru-RU", "hu-HU", "fi-FI", "zh-CN", "pt-PT"}
        Dim setting As Boolean = WriteToRegistry(RegistryHive.LocalMachine, "SOFTWARE\Lansara\PRIRETRO\", "Lang", Cultures(cmb_Languages.SelectedIndex))
        MsgBox(My.Resources.RS_Lang_ChangeMessage)
    End Sub

    ''' <summary>
    ''' Every flag that is left out defaults to False, so each call hides all listed tabs except the
    ''' ones passed as True. For example, DisplayMenuTabs(, True) shows only RTab_Waveforms, and a
    ''' call with no arguments hides all six. AdvThickness drives RTab_AdvThickness and AdvThickView
    ''' drives RTab_InspectionPView. The settings tab is not touched here.
    ''' </summary>
    Public Sub DisplayMenuTabs(Optional ByVal TransferView As Boolean = False, _
    Optional ByVal APB_View As Boolean = False, _
    Optional ByVal Thickness As Boolean = False, _
    Optional ByVal AdvThickness As Boolean = False, _
    Optional ByVal Upgrade As Boolean = False, Optional ByVal AdvThickView As Boolean = False)
        Rtab_Transfer.Visible = TransferView
        RTab_Upgrades.Visible = Upgrade
        RTab_Waveforms.Visible = APB_View
        RTab_AdvThickness.Visible = AdvThickness
        RTab_Thickness.Visible = Thickness
        RTab_InspectionPView.Visible = AdvThickView
        Rib_Menu.Refresh()
    End Sub

    ''' <summary>
    ''' Follows the common embedding sequence: hide the current form, size the next one to the
    ''' panel, make it non-top-level, re-parent it, record it in CurrentDisplayed, then show it. The
    ''' waveform form is given node "0" before it is shown.
    ''' </summary>
    Public Sub RTab_Waveforms_display()
        CurrentDisplayed.Hide()
        Frm_PrireTroWaveform.Set_SelectedNode("0")
        Frm_PrireTroWaveform.Anchor = AnchorStyles.Top

        Frm_PrireTroWaveform.Size = Pnl_SDLiteMainControl.Size
        Frm_PrireTroWaveform.TopLevel = False
        Frm_PrireTroWaveform.Parent = Pnl_SDLiteMainControl
        CurrentDisplayed = Frm_PrireTroWaveform
        Frm_PrireTroWaveform.Show()
        DisplayMenuTabs(, True)
        Rib_Menu.SelectedRibbonTabItem = RTab_Waveforms
        CurrentDisplayed.Refresh()

    End Sub

    Private Sub Btn_WaveformHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Display_ZALNOTIX3_HomePage()
    End Sub

    ''' <summary>
    ''' Returns to the home page with every optional tab hidden and the settings tab selected. It
    ''' also hides the close button that LicenceKeyEntry_Display makes visible.
    ''' </summary>
    Public Sub Display_ZALNOTIX3_HomePage()
        CurrentDisplayed.Hide()
        Frm_PrireTroHomePage.Anchor = AnchorStyles.Top
        Frm_PrireTroHomePage.Size = Pnl_SDLiteMainControl.Size
        Frm_PrireTroHomePage.TopLevel = False
        Frm_PrireTroHomePage.Parent = Pnl_SDLiteMainControl
        CurrentDisplayed = Frm_PrireTroHomePage
        Frm_PrireTroHomePage.Show()
        DisplayMenuTabs()
        Rib_Menu.SelectedRibbonTabItem = RTab_Settings
        Btn_CloseLiceneKey.Visible = False
        CurrentDisplayed.Refresh()
    End Sub


    Private Sub RTab_NumThickness_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RTab_Thickness.Click
        RTab_NumThickness_display()
    End Sub

    ''' <summary>
    ''' The numeric thickness form is embedded like the other views. DisplayMenuTabs(, , True)
    ''' leaves only RTab_Thickness visible.
    ''' </summary>
    Public Sub RTab_NumThickness_display()
        CurrentDisplayed.Hide()
        Frm_NumericThickness.Anchor = AnchorStyles.Top
        Frm_NumericThickness.Size = Pnl_SDLiteMainControl.Size
        Frm_NumericThickness.TopLevel = False
        Frm_NumericThickness.Parent = Pnl_SDLiteMainControl
        CurrentDisplayed = Frm_NumericThickness
        Frm_NumericThickness.Show()
        DisplayMenuTabs(, , True)
        Rib_Menu.SelectedRibbonTabItem = RTab_Thickness
        CurrentDisplayed.Refresh()
    End Sub

    ''' <summary>
    ''' Forwards to the numeric thickness form's own handler, passing on this button's sender and
    ''' event args.
    ''' </summary>
    Private Sub Btn_SaveExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SaveExcel.Click
        Frm_NumericThickness.Button1_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Embeds Frm_TransferView in inspection edit mode, not a separate thickness form. The two
    ''' PC-to-DFD transfer buttons are hidden and the plan list is refreshed before Show, so the
    ''' view opens with current data. Only the Transfer tab stays visible and is selected.
    ''' </summary>
    Public Sub RTab_AdvThickness_display()
        CurrentDisplayed.Hide()
        Frm_TransferView.Anchor = AnchorStyles.Top
        Frm_TransferView.Size = Pnl_SDLiteMainControl.Size
        Frm_TransferView.TopLevel = False
        Frm_TransferView.Parent = Pnl_SDLiteMainControl
        Frm_TransferView.Btn_PC_DFD_All.Visible = False
        Frm_TransferView.Btn_PC_DFD_Selected.Visible = False
        Frm_TransferView.SetTransferViewMode(TransViewMode.TransView_InspEdit)
        CurrentDisplayed = Frm_TransferView
        Frm_TransferView.Refresh_InpectionPlan_List()
        Frm_TransferView.Show()
        DisplayMenuTabs(True)
        Rib_Menu.SelectedRibbonTabItem = Rtab_Transfer
        CurrentDisplayed.Refresh()
    End Sub

    Private Sub Btn_LicenceKeyEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LicenceKeyEntry.Click
        LicenceKeyEntry_Display()
    End Sub

    ''' <summary>
    ''' The ribbon tabs stay as they are. Btn_CloseLiceneKey is hidden again by
    ''' Display_ZALNOTIX3_HomePage.
    ''' </summary>
    Public Sub LicenceKeyEntry_Display()
        CurrentDisplayed.Hide()
        Frm_LicenceEntry.Anchor = AnchorStyles.Top
        Frm_LicenceEntry.Size = Pnl_SDLiteMainControl.Size
        Frm_LicenceEntry.TopLevel = False
        Frm_LicenceEntry.Parent = Pnl_SDLiteMainControl
        CurrentDisplayed = Frm_LicenceEntry
        Frm_LicenceEntry.Show()
        Btn_CloseLiceneKey.Visible = True
        RBarClose.Visible = True
        CurrentDisplayed.Refresh()
    End Sub

    ''' <summary>
    ''' Embeds the data view with only RTab_InspectionPView left visible. Unlike the other views, no
    ''' Anchor is set here.
    ''' </summary>
    Public Sub InspectionplanDataViewDisplay()
        CurrentDisplayed.Hide()
        Frm_AdvThicknessDataView.Size = Pnl_SDLiteMainControl.Size
        Frm_AdvThicknessDataView.TopLevel = False
        Frm_AdvThicknessDataView.Parent = Pnl_SDLiteMainControl
        CurrentDisplayed = Frm_AdvThicknessDataView
        Frm_AdvThicknessDataView.Show()
        DisplayMenuTabs(, , , , , True)
        Rib_Menu.SelectedRibbonTabItem = RTab_InspectionPView
        CurrentDisplayed.Refresh()
    End Sub

    ''' <summary>
    ''' Every home button on the ribbon tabs, plus the licence close button, leads back to
    ''' Display_ZALNOTIX3_HomePage.
    ''' </summary>
    Private Sub Btn_Home_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_InspectViewHome.Click, Btn_Home.Click, Btn_ThickHome.Click, Btn_InspectHome.Click, Btn_WaveformHome.Click, Btn_Upgrade_Home.Click, Btn_CloseLiceneKey.Click
        Display_ZALNOTIX3_HomePage()
    End Sub

    Public Sub Cmb_InspectionPlans_Clear()
        Cmb_InspectionPlans.Items.Clear()
    End Sub

    ''' <summary>
    ''' Adds display text only. Unlike the Integer overload, it records no plan index in
    ''' Cmb_InspectionPlans_ItemsIndex.
    ''' </summary>
    Public Sub Cmb_InspectionPlans_AddItem(ByVal Optiontitle As String)
        Cmb_InspectionPlans.Items.Add(Optiontitle)
    End Sub

    Private Sub Cmb_InspectionPlans_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_InspectionPlans.SelectedIndexChanged
        ' The entry shows the plan's location, so the plan index comes from ItemsIndex as in
        ' Btn_Display_Click; clearing the list on expand leaves no entry selected.
        If Cmb_InspectionPlans.SelectedIndex >= 0 Then Frm_AdvThicknessDataView.Switch_to_Inspection_Plan(Cmb_InspectionPlans_ItemsIndex(Cmb_InspectionPlans.SelectedIndex))
    End Sub

    Public Sub Set_Btn_FBLFormat_State(ByVal State As Boolean)
    End Sub

    Public Sub Set_Btn_HidePlan_State(ByVal State As Boolean)
    End Sub

    ''' <summary>
    ''' VorE is passed as DataFunctions.VIEW_STATE.View_Disabled. SetButtonState sets Visible if
    ''' that value is 1, otherwise Enabled. The two methods below work the same way.
    ''' </summary>
    Public Sub Set_Btn_SaveIPState(ByVal State As Boolean)
        SetButtonState(Btn_SaveIP, DataFunctions.VIEW_STATE.View_Disabled, State)
    End Sub

    Public Sub Set_Btn_SaveFile_State(ByVal State As Boolean)
        SetButtonState(Btn_SaveFile, DataFunctions.VIEW_STATE.View_Disabled, State)
    End Sub

    Public Sub Set_Btn_ExportData_State(ByVal State As Boolean)
        SetButtonState(Btn_ExportData, DataFunctions.VIEW_STATE.View_Disabled, State)
    End Sub

    Private Sub Btn_Display_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Display.Click
        Frm_AdvThicknessDataView.Switch_to_Inspection_Plan(Cmb_InspectionPlans_ItemsIndex(Cmb_InspectionPlans.SelectedIndex))
    End Sub

    Private Sub Btn_ExportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ExportData.Click
        Frm_AdvThicknessDataView.Export_to_InspectionPlan()
    End Sub

    ''' <summary>
    ''' After a fresh Excel export, the plan view is enabled and checked, and its CheckedChanged
    ''' handler unchecks the data and BLN views. The full save button replaces the IP-only one,
    ''' which is the reverse of what Loaded_New_IP sets up.
    ''' </summary>
    Private Sub Btn_SaveIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SaveIP.Click
        Frm_AdvThicknessDataView.Export_To_Fresh_Excel()
        Btn_PlanView.Enabled = True
        Btn_PlanView.Checked = True
        Btn_SaveFile.Visible = True
        Btn_SaveFile_IPOnly.Visible = False
    End Sub

    ''' <summary>
    ''' Only adds while the list is below GetMaxInspectionPlans(). ReDim Preserve gives the map an
    ''' upper bound equal to the new entry's position. For example, with two entries already listed
    ''' and CurrIP = 7 having an empty Location_ID, the entry is labelled "Plan 2" and ItemsIndex(2)
    ''' = 7.
    ''' </summary>
    Public Sub Cmb_InspectionPlans_AddItem(ByVal CurrIP As Integer)
        Dim ListCount As Integer
        Dim items() As Integer


        ListCount = Cmb_InspectionPlans.Items.Count
        ReDim items(ListCount)
        If ListCount < GetMaxInspectionPlans() Then
            ReDim Preserve Cmb_InspectionPlans_ItemsIndex(ListCount)

            If Not InspectionPlans(CurrIP).ISP_Settings.Location_ID = "" Then
                Cmb_InspectionPlans.Items.Add(InspectionPlans(CurrIP).ISP_Settings.Location_ID)
            Else
                Cmb_InspectionPlans.Items.Add("Plan " & ListCount)
            End If
            Cmb_InspectionPlans_ItemsIndex(ListCount) = CurrIP

        End If
    End Sub

    ''' <summary>
    ''' The list is rebuilt each time it opens, so it always reflects the current validity of plans
    ''' 0 through 100. Clearing it first means positions restart at 0, and ItemsIndex is rewritten
    ''' from the start.
    ''' </summary>
    Private Sub Cmb_InspectionPlans_ExpandChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_InspectionPlans.ExpandChange
        Dim I As Integer

        If Cmb_InspectionPlans.Expanded Then
            Cmb_InspectionPlans.Items.Clear()
            I = 0
            For CipIndex As Integer = 0 To 100
                If InspectionPlans(CipIndex).IsValid Then
                    Cmb_InspectionPlans_AddItem(CipIndex)
                End If
            Next
        End If
    End Sub

    Private Sub Btn_OpenIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OpenIP.Click
        Frm_AdvThicknessDataView.Open_InspectionData()
    End Sub

    Private Sub Btn_SaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SaveFile.Click, Btn_SaveFile_IPOnly.Click, Btn_SaveInspectionPlan2.Click
        Frm_AdvThicknessDataView.Save_InspectionData()
    End Sub

    Private Sub Btn_SaveExcelFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SaveExcelFile.Click
        Frm_AdvThicknessDataView.Save_Merge_ExcelFile()
    End Sub


    ''' <summary>
    ''' Shared by the Set_Btn_* methods. Any VorE value other than 1 changes Enabled, including 0
    ''' and negative values.
    ''' </summary>
    Public Sub SetButtonState(ByVal Button As DevComponents.DotNetBar.ButtonItem, ByVal VorE As Integer, ByVal State As Boolean)
        'VorE=1 Visible else Enabled
        If VorE = 1 Then
            Button.Visible = State
        Else
            Button.Enabled = State
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as SetButtonState, but for a whole ribbon bar. Here VorE defaults to 1,
    ''' so a call without it changes visibility.
    ''' </summary>
    Public Sub SetTabState(ByVal Group As DevComponents.DotNetBar.RibbonBar, ByVal State As Boolean, Optional ByVal VorE As Integer = 1)
        'VorE=1 Visible else Enabled
        If VorE = 1 Then
            Group.Visible = State
        Else
            Group.Enabled = State
        End If
    End Sub

    ''' <summary>
    ''' The object is created late-bound through COM, so no Word reference is needed at compile
    ''' time. A failure to create it raises an exception, and the Catch turns that into False. On
    ''' success, Word is closed at once with Quit(False), which does not save.
    ''' </summary>
    Private Function IsWordAvailable() As Boolean
        Dim returnvalue As Boolean = True
        Dim ObjWrd As Object
        Try

            ObjWrd = CreateObject("Word.Application")
            If Err.Number <> 0 Then
                returnvalue = False
                Exit Try
            Else
                returnvalue = True
                ObjWrd.Quit(False)
                ObjWrd = Nothing
            End If
        Catch
            returnvalue = False
        End Try
        Return returnvalue
    End Function


    Public Sub Set_RBar_Active(ByVal Rbar As DevComponents.DotNetBar.RibbonPanel, ByVal State As Boolean)
        Rbar.Enabled = State
    End Sub

    ''' <summary>
    ''' Btn_DataView, Btn_PlanView and Btn_BLNView act as one exclusive group. Checking one unchecks
    ''' the other two. Unchecking does nothing, since each handler acts only when its own button is
    ''' checked, so the handlers cannot trigger each other in a loop.
    ''' </summary>
    Private Sub Btn_DataView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_DataView.CheckedChanged
        If Btn_DataView.Checked Then
            Btn_BLNView.Checked = False
            Btn_PlanView.Checked = False
        End If
    End Sub


    Private Sub Btn_DataView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DataView.Click
        Frm_AdvThicknessDataView.Display_DataView()
    End Sub

    Private Sub Btn_PlanView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_PlanView.CheckedChanged
        If Btn_PlanView.Checked Then
            Btn_BLNView.Checked = False
            Btn_DataView.Checked = False

        End If
    End Sub

    Private Sub Btn_PlanView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PlanView.Click
        Frm_AdvThicknessDataView.ToggleExcelView()
    End Sub

    Private Sub Btn_BLNView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_BLNView.CheckedChanged
        If Btn_BLNView.Checked Then
            Btn_PlanView.Checked = False
            Btn_DataView.Checked = False
        End If
    End Sub

    Private Sub Btn_BLNView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_BLNView.Click
        Frm_AdvThicknessDataView.MapFBLType()

    End Sub

    ''' <summary>
    ''' Sets the ribbon state for a newly loaded plan. Only the IP-only save is offered, the plan
    ''' view is disabled, and the data view is checked. The min/max view is enabled only when alarms
    ''' are set, while the range view is always enabled.
    ''' </summary>
    Public Sub Loaded_New_IP(Optional ByVal AlarmsSet As Boolean = False)
        Btn_SaveFile.Visible = False
        Btn_SaveFile_IPOnly.Visible = True
        Btn_PlanView.Enabled = False
        Btn_DataView.Checked = True
        If AlarmsSet = True Then
            Btn_MinMaxView.Enabled = True
        Else
            Btn_MinMaxView.Enabled = False
        End If
        Btn_RangeView.Enabled = True
    End Sub

    Private Sub RBtn_Options_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBtn_Options.Click
        Frm_WordOptions.Show()
    End Sub

    Private Sub Btn_CreateDocumen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CreateDocument.Click
        Create_WordDocument(False)
    End Sub

    Private Sub Btn_ExportDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ExportDocument.Click
        Frm_PrireTroWaveform.export_waveform()
    End Sub

    Private Sub RBtn_ViewDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBtn_ViewDoc.Click
        ShowDocument()
    End Sub

    Private Sub Btn_CloseDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CloseDocument.Click
        SaveDocument()
    End Sub

    Private Sub Btn_QuickPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickPrint.Click
        Frm_PrireTroWaveform.Quickprint(1)
    End Sub

    Private Sub Btn_QuickWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickWeb.Click
        Frm_PrireTroWaveform.Quickprint(2)
    End Sub

    ''' <summary>
    ''' FilterIndex is 1-based, so 2 preselects the dialog's second filter. The extension test
    ''' searches anywhere in the lowercased path, not only at its end. Any exception during reading
    ''' is shown in full in a message box instead of propagating.
    ''' </summary>
    Private Sub Btn_FileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FileOpen.Click, ButtonItem2.Click
        Dim WaveFilename As String = ""
        Try
            FDlg_OpenFile.FilterIndex = 2
            If FDlg_OpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                WaveFilename = FDlg_OpenFile.FileName
                If (InStr(FDlg_OpenFile.FileName.ToLower(), ".dfd") > 0 Or InStr(FDlg_OpenFile.FileName.ToLower(), ".dfl") > 0) Then
                    ReadDatafromFile(WaveFilename, -2)
                    Display_Loaded()

                Else
                    MsgBox(My.Resources.RS_Unknown_File_Format, MsgBoxStyle.Exclamation)
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Repaints the waveform picture box so that newly read data is drawn.
    ''' </summary>
    Private Sub Display_Loaded()
        Frm_PrireTroWaveform.PictureBox1.Refresh()
    End Sub

    Private Sub Btn_FileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FileSave.Click
        Save_DFDStruct_to_File()
    End Sub

    ''' <summary>
    ''' Superimposed is the single large view port; Quad View is ArrangeDuelView mode 1, four ports
    ''' in a grid; Active View is mode 2, four thumbnails and the large port a double-click fills.
    ''' </summary>
    Private Sub Cmb_ViewMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_ViewMode.SelectedIndexChanged
        If Cmb_ViewMode.SelectedItem Is CmbItem_Quad Then
            Frm_PrireTroWaveform.DuelViewModeChange(True, 1)
        ElseIf Cmb_ViewMode.SelectedItem Is Cmb_ItemActiveView Then
            Frm_PrireTroWaveform.DuelViewModeChange(True, 2)
        Else
            Frm_PrireTroWaveform.DuelViewModeChange(False)
        End If
    End Sub

    ''' <summary>
    ''' Nothing is written if the dialog is cancelled. Any existing file at the chosen path is
    ''' removed before the text file is written. CurrentIndex is not used here.
    ''' </summary>
    Public Sub Save_DFDStruct_to_File(Optional ByVal CurrentIndex As Integer = 0)
        Dim filenameN As String = ""

        FDlg_SaveFile.FilterIndex = 2
        If FDlg_SaveFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            filenameN = FDlg_SaveFile.FileName
            RemoveOldFile(filenameN)
            'save the file.
            SaveToTextFile(PCDataFile(0).Alogs(1), 0, filenameN)
        End If
    End Sub

    Private Sub Btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Exit.Click
        CloseApp(sender, e)
    End Sub


    ''' <summary>
    ''' Runs both from the Exit button and when this form closes. Communications are shut down only
    ''' while DFDConnected is True, and then the whole application exits.
    ''' </summary>
    Private Sub CloseApp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        If DFDConnected Then
            Close_Comms(False)
        End If
        Application.Exit()
    End Sub

    ''' <summary>
    ''' When called with no argument, ViewMode is 1. Unlike the other display methods, it does not
    ''' call CurrentDisplayed.Refresh. The transfer mode is set before Show, so the view is already
    ''' in that mode when it appears.
    ''' </summary>
    Public Sub Rtab_Transfer_display(Optional ByVal ViewMode As Integer = 1)
        'just a click event but pembedded into the sub.
        CurrentDisplayed.Hide()
        Frm_TransferView.Anchor = AnchorStyles.Top
        Frm_TransferView.Size = Pnl_SDLiteMainControl.Size
        Frm_TransferView.TopLevel = False
        Frm_TransferView.Parent = Pnl_SDLiteMainControl
        CurrentDisplayed = Frm_TransferView
        DisplayMenuTabs(True)
        Rib_Menu.SelectedRibbonTabItem = Rtab_Transfer


        ' Without a DFD, only the delete-inspection button is shown and the memory bar widens to
        ' 268. Otherwise, the DFD delete buttons appear and the bar is 150 wide. The B-scan
        ' buttons appear only when Ref_Info_DFD.Modeltype is 5.
        If ViewMode = TransViewMode.TransView_NoDFD Then
            Btn_DeleteAllAlogs.Visible = False
            Btn_DeleteAllPanels.Visible = False
            Btn_DeleteBScans.Visible = False
            Btn_Clear_PC_BScans.Visible = False
            Btn_DeleteInspection.Visible = True
            RBar_DFDMemory.Width = 268
        Else
            Btn_DeleteAllAlogs.Visible = True
            Btn_DeleteAllPanels.Visible = True
            If comms_module.Ref_Info_DFD.Modeltype = 5 Then
                Btn_DeleteBScans.Visible = True
                Btn_Clear_PC_BScans.Visible = True
            Else
                Btn_DeleteBScans.Visible = False
                Btn_Clear_PC_BScans.Visible = False
            End If
            Btn_DeleteInspection.Visible = False
            RBar_DFDMemory.Width = 150
        End If
        Frm_TransferView.SetTransferViewMode(ViewMode)
        Frm_TransferView.Show()
    End Sub

    ''' <summary>
    ''' Each view type button passes its code (0 for scan, 1 for min/max, 2 for range) to the data
    ''' view. It then sets all three checks by hand so exactly one stays checked.
    ''' </summary>
    Private Sub Btn_ScanView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ScanView.Click
        Frm_AdvThicknessDataView.ChangeViewType(0)
        Btn_ScanView.Checked = True
        Btn_MinMaxView.Checked = False
        Btn_RangeView.Checked = False
    End Sub

    Private Sub Btn_MinMaxView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_MinMaxView.Click
        Frm_AdvThicknessDataView.ChangeViewType(1)
        Btn_ScanView.Checked = False
        Btn_MinMaxView.Checked = True
        Btn_RangeView.Checked = False
    End Sub

    Private Sub Btn_RangeView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_RangeView.Click
        Frm_AdvThicknessDataView.ChangeViewType(2)
        Btn_ScanView.Checked = False
        Btn_MinMaxView.Checked = False
        Btn_RangeView.Checked = True
    End Sub

    ''' <summary>
    ''' The match is case-insensitive (CompareMethod.Text) and can fall anywhere in the device name.
    ''' When it matches, the connection is marked down and the home page's connect button handler is
    ''' run with this notification's sender and args.
    ''' </summary>
    Private Sub m_DeviceNotification_Removed(ByVal sender As Object, ByVal e As VillaSoft.Framework.DeviceNotification.VSDeviceNotificationEventArgs) Handles m_DeviceNotification.Removed
        If InStr(e.DeviceName, "#FALCON#", CompareMethod.Text) > 0 Then
            Set_DFDConnected_State(False)
            Frm_PrireTroHomePage.Btn_ConnectDFD_Click(sender, e)
        End If
    End Sub

    Private Sub Btn_KeepTrace_CheckedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles Btn_KeepTrace.CheckedChanged
        If Btn_KeepTrace.Checked Then

            Dim FilePathN As String = "SerialCommunication.log"
            Dim sw As System.IO.StreamWriter = Nothing
            ' Only an existing SerialCommunication.log (the file clsWriteLog writes), relative to the current working directory, is emptied,
            ' by overwriting it with a single space. A missing file is not created here.
            If System.IO.File.Exists(FilePathN) Then
                System.IO.File.WriteAllText(FilePathN, " ")
            End If
        End If

    End Sub

    Private Sub Btn_DeleteInspection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DeleteInspection.Click
        ' The plans are cleared only when OK is chosen. Cancel or closing the box leaves them
        ' untouched.
        Select Case MsgBox(My.Resources.RS_Delete_IP_Confirm, MsgBoxStyle.OkCancel)
            Case MsgBoxResult.Ok
                Frm_TransferView.Clear_All_DFDPlans()
        End Select
    End Sub

    ''' <summary>
    ''' Redimention_InspectionPlans is the same reset that Load performs. The PC tree is refreshed
    ''' afterwards so it no longer lists the cleared plans.
    ''' </summary>
    Private Sub Btn_Clear_Plans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ClearLoadedPlans.Click, Btn_Clear_Plans.Click
        If MsgBox(My.Resources.RS_ConfirmDelete, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Redimention_InspectionPlans()
            Frm_TransferView.Refresh_PCTreeView()
        End If
    End Sub

    Private Sub Btn_DeleteAllAlogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DeleteAllAlogs.Click
        If MsgBox(My.Resources.RS_Confirm_Alog_Delete_DFD, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Frm_TransferView.ClearAll_DFDAlogs()
        End If
    End Sub

    Private Sub Btn_DeleteAllPanels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DeleteAllPanels.Click
        If MsgBox(My.Resources.RS_Confirm_Panel_Delete_DFD, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Frm_TransferView.ClearAll_DFDPanels()
        End If
    End Sub

    Private Sub Btn_DeleteBScans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DeleteBScans.Click
        If MsgBox(My.Resources.RS_Confirm_BScan_Delete_DFD, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Frm_TransferView.ClearAll_DFDBScans()
        End If
    End Sub

    ''' <summary>
    ''' Clear_PC_Structure asks for confirmation itself. DataSet 1 is panels, 2 A-logs, 3 B-scans.
    ''' </summary>
    Private Sub Btn_Clear_PC_Panels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Clear_PC_Panels.Click
        Frm_TransferView.Clear_PC_Structure(1)
    End Sub

    Private Sub Btn_ClearPC_Alogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ClearPC_Alogs.Click
        Frm_TransferView.Clear_PC_Structure(2)
    End Sub

    Private Sub Btn_Clear_PC_BScans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Clear_PC_BScans.Click
        Frm_TransferView.Clear_PC_Structure(3)
    End Sub

    Private Sub Btn_QuickDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickDownload.Click
        Frm_TransferView.QuickDownload()
    End Sub

    Private Sub RBtn_FileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OpenIPCollection.Click
        Frm_TransferView.OpenDataFile()
    End Sub


    ''' <summary>
    ''' The save path depends on the transfer view's current mode. The old mode writes the DFD
    ''' structure through the save dialog, and every other mode saves inspection plans.
    ''' </summary>
    Private Sub RBtn_FileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SaveIPCollection.Click, ButtonItem5.Click
        If Frm_TransferView.Get_Current_TransferMode = TransViewMode.TransView_Old Then
            Save_DFDStruct_to_File()
        Else
            Frm_TransferView.SaveInspectionPlans()
        End If
       
    End Sub

    ''' <summary>
    ''' Clicking the tab shows the transfer view in its default mode, 1.
    ''' </summary>
    Private Sub Rtab_Transfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rtab_Transfer.Click
        Rtab_Transfer_display()
    End Sub

    Private Sub Btn_Aboutme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Aboutme.Click
        Frm_AboutZALNOTIXNet.Show()
    End Sub
End Class
