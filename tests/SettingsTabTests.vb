Imports System.Drawing
Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports ZALNOTIX.My

Public Class SettingsTabTests
    Private Const Key As String = "SOFTWARE\Lansara\PRIRETRO\"

    ''' <summary>
    ''' A right click on the Settings tab and one beside the tabs open the theme menu at the
    ''' cursor; each scheme chosen recolours the ribbon and is kept in the registry value Theme,
    ''' which the next start reads back.
    ''' </summary>
    <Fact>
    Public Sub ThemeMenu_RecoloursRibbonAndNextStartKeepsIt()
        Dim Saved = RegValue(RegistryHive.LocalMachine, Key, "Theme")
        Ui.Run(Sub()
                   Try
                       Dim Main = MyProject.Forms.Frm_MainContainer
                       Main.Show()
                       RightClick(Main, Main.RTab_Settings)
                       Assert.True(Main.Ctx_MenuTheme.Visible)
                       Assert.Equal(Control.MousePosition, Main.Ctx_MenuTheme.Location)
                       Main.Ctxm_Silver.PerformClick()
                       Main.Ctx_MenuTheme.Close()
                       Dim SilverColour = Main.Rib_Menu.BackColor
                       Assert.Equal(eOffice2007ColorScheme.Silver, Main.Rib_Menu.Office2007ColorTable)
                       Assert.Equal(CStr(CInt(eOffice2007ColorScheme.Silver)), RegValue(RegistryHive.LocalMachine, Key, "Theme"))

                       RightClick(Main, Nothing)
                       Assert.True(Main.Ctx_MenuTheme.Visible)
                       Main.Ctxm_Black.PerformClick()
                       Main.Ctx_MenuTheme.Close()
                       Assert.Equal(eOffice2007ColorScheme.Black, Main.Rib_Menu.Office2007ColorTable)
                       Assert.NotEqual(SilverColour, Main.Rib_Menu.BackColor)
                       Assert.Equal(CStr(CInt(eOffice2007ColorScheme.Black)), RegValue(RegistryHive.LocalMachine, Key, "Theme"))

                       Restart()
                       Assert.Equal(eOffice2007ColorScheme.Black, MyProject.Forms.Frm_MainContainer.Rib_Menu.Office2007ColorTable)
                   Finally
                       Restore("Theme", If(Saved Is Nothing, Nothing, CObj(CInt(Saved))))
                       Restart()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Choosing French keeps its culture name in the registry value Lang and says the language
    ''' changes at the next start, which then runs in that culture.
    ''' </summary>
    <Fact>
    Public Sub Language_French_IsKeptAndNextStartRunsInIt()
        Dim Saved = RegValue(RegistryHive.LocalMachine, Key, "Lang")
        Ui.Run(Sub()
                   Try
                       Dim Main = MyProject.Forms.Frm_MainContainer
                       Main.Show()
                       Ui.Messages.Clear()
                       Main.cmb_Languages.SelectedIndex = Main.cmb_Languages.Items.IndexOf(Main.CmbItem_French)
                       Assert.Equal({ZALNOTIX.My.Resources.RS_Lang_ChangeMessage}, Ui.Messages)
                       Assert.Equal("fr-FR", RegValue(RegistryHive.LocalMachine, Key, "Lang"))

                       Restart()
                       Assert.Equal("fr-FR", Thread.CurrentThread.CurrentUICulture.Name)
                       Assert.Equal("fr-FR", Thread.CurrentThread.CurrentCulture.Name)
                   Finally
                       Restore("Lang", Saved)
                       Restart()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' About in the application menu shows the program's name, version and picture; OK closes it.
    ''' </summary>
    <Fact>
    Public Sub About_ShowsNameVersionAndPicture_OKClosesIt()
        Ui.Run(Sub()
                   Dim Main = MyProject.Forms.Frm_MainContainer
                   Main.Show()
                   Main.Btn_Aboutme.RaiseClick()
                   Dim About = MyProject.Forms.Frm_AboutZALNOTIXNet
                   Try
                       Assert.True(About.Visible)
                       Assert.Equal(MyProject.Application.Info.ProductName, About.Lbl_ProductName.Text)
                       Assert.Equal("Version " & MyProject.Application.Info.Version.ToString, About.Lbl_Version.Text)
                       Assert.NotNull(About.Pic_Logo.Image)
                       About.OK_Button.PerformClick()
                       Assert.False(About.Visible)
                   Finally
                       If Not About.IsDisposed Then About.Close()
                   End Try
               End Sub)
    End Sub

    ''' <summary>A right mouse press on Tab's header, or beside the headers when Tab is Nothing.</summary>
    Private Sub RightClick(ByVal Main As Frm_MainContainer, ByVal Tab As RibbonTabItem)
        Dim Strip = Main.Rib_Menu.Controls.Cast(Of Control).First(Function(c) Not TypeOf c Is RibbonPanel)
        Dim At As New Point(Strip.Width - 5, 5)
        If Tab IsNot Nothing Then
            Dim Headers = CType(Strip.GetType.GetMethod("Headers", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Strip, Nothing), List(Of KeyValuePair(Of BaseItem, Rectangle)))
            Dim Header = Headers.First(Function(h) h.Key Is Tab).Value
            At = New Point(Header.X + Header.Width \ 2, Header.Y + Header.Height \ 2)
        End If
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Strip, {New MouseEventArgs(MouseButtons.Right, 1, At.X, At.Y, 0)})
    End Sub

    ''' <summary>Closes the main window and starts it again: New and Load run again.</summary>
    Private Sub Restart()
        MyProject.Forms.Frm_MainContainer = Nothing
        MyProject.Forms.Frm_MainContainer.Show()
    End Sub

    ''' <summary>Puts a registry value back as it was; Nothing removes it.</summary>
    Private Sub Restore(ByVal Name As String, ByVal Value As Object)
        If Value Is Nothing Then
            Registry.LocalMachine.OpenSubKey(Key, True).DeleteValue(Name, False)
        Else
            WriteToRegistry(RegistryHive.LocalMachine, Key, Name, Value)
        End If
    End Sub
End Class
