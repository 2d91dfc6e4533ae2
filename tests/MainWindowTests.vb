Imports ZALNOTIX.My

Public Class MainWindowTests
    ''' <summary>
    ''' The program's start: the main window's Load shows the home page inside the main panel
    ''' and selects the Settings tab.
    ''' </summary>
    <Fact>
    Public Sub Start_ShowsHomePageInMainPanelWithSettingsTab()
        Ui.Run(Sub()
                   Dim Main = MyProject.Forms.Frm_MainContainer
                   Main.Show()
                   Assert.Same(Main.Pnl_SDLiteMainControl, MyProject.Forms.Frm_PrireTroHomePage.Parent)
                   Assert.True(MyProject.Forms.Frm_PrireTroHomePage.Visible)
                   Assert.Same(Main.RTab_Settings, Main.Rib_Menu.SelectedRibbonTabItem)
               End Sub)
    End Sub

    ''' <summary>
    ''' The home page's A-log and Panel View button shows the waveform screen with its tab; the
    ''' tab's Home button brings the home page back with only the Settings tab.
    ''' </summary>
    <Fact>
    Public Sub APBView_ThenHome_SwitchesScreensAndTabs()
        Ui.Run(Sub()
                   Dim Main = MyProject.Forms.Frm_MainContainer
                   Main.Show()
                   MyProject.Forms.Frm_PrireTroHomePage.Btn_APB_View.PerformClick()
                   Assert.True(MyProject.Forms.Frm_PrireTroWaveform.Visible)
                   Assert.Same(Main.RTab_Waveforms, Main.Rib_Menu.SelectedRibbonTabItem)
                   Assert.True(Main.RTab_Waveforms.Visible)
                   Main.Btn_WaveformHome.RaiseClick()
                   Assert.False(MyProject.Forms.Frm_PrireTroWaveform.Visible)
                   Assert.True(MyProject.Forms.Frm_PrireTroHomePage.Visible)
                   Assert.False(Main.RTab_Waveforms.Visible)
                   Assert.Same(Main.RTab_Settings, Main.Rib_Menu.SelectedRibbonTabItem)
               End Sub)
    End Sub
End Class
