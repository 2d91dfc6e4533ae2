''' <summary>
''' Lets the user choose a logo image, a company name and a template file, and stores them in
''' My.Settings. On load, saved values fill the controls. Apply copies the controls back to settings
''' and hides the form. Cancel only hides it. The saved logo path is the picture box's
''' ImageLocation.
''' </summary>
Public Class Frm_WordOptions

    Private Sub Pic_Logo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic_Logo.Click
        Dim Filepath As String = ""
        If Dlg_LogoOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            Filepath = Dlg_LogoOpen.FileName
            If Filepath.Length > 0 Then
                ' PictureBox.Load also sets ImageLocation, which Apply saves as the logo path.
                Pic_Logo.Load(Filepath)
            End If
        End If
    End Sub

    Private Sub Btn_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Apply.Click
        My.Settings.Logopath = Pic_Logo.ImageLocation
        My.Settings.CompanyName = txt_CompanyName.Text
        My.Settings.TemplatePath = txt_templatepath.Text
        ' Hiding keeps this instance alive, so its Load handler does not run again when it is
        ' shown again.
        Me.Hide()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Nothing is saved, but the controls keep any edits for the next showing.
        Me.Hide()
    End Sub

    Private Sub Frm_WordOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim companyname As String
        Dim logopath As String
        companyname = My.Settings.CompanyName
        logopath = My.Settings.Logopath
        Dim templatepath As String = My.Settings.TemplatePath
        ' Settings may be Nothing, so they are replaced with empty strings before the Length
        ' checks below.
        If logopath = Nothing Then logopath = ""
        If companyname = Nothing Then companyname = ""
        If templatepath = Nothing Then templatepath = ""

        If companyname.Length > 0 Then
            txt_CompanyName.Text = companyname
        Else
            txt_CompanyName.Text = ""
        End If
        If logopath.Length > 0 Then
            Pic_Logo.ImageLocation = logopath
        End If
        If templatepath.Length > 0 Then
            txt_templatepath.Text = templatepath
        End If

    End Sub

    Private Sub Btn_FileFine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FileFine.Click
        If Dlg_TemplateOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim Filepath As String = Dlg_TemplateOpen.FileName
            If Filepath.Length > 0 Then
                txt_templatepath.Text = Filepath
            End If
        End If
    End Sub

End Class
