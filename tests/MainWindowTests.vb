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
End Class
