Public Class Frm_AboutZALNOTIXNet

    ''' <summary>
    ''' Shows the program's name, version and copyright from the assembly information.
    ''' </summary>
    Private Sub Frm_AboutZALNOTIXNet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        Lbl_ProductName.Text = My.Application.Info.ProductName
        Lbl_Version.Text = "Version " & My.Application.Info.Version.ToString
        Lbl_Copyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub

End Class
