''' <summary>
''' Sends the typed licence key to the device with the command "WZE" through write_com. A message
''' reports it as accepted only when the reply is exactly "ACK"; any other reply counts as not
''' accepted. The form stays open either way.
''' </summary>
Public Class Frm_LicenceEntry

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim MSG As String = ""
        Dim RES As String

        RES = write_com("WZE", Txt_Licencekey.Text, False, False, 0L, False, vbCr)
        If RES <> "ACK" Then
            MSG = "Error Licence :- " + Txt_Licencekey.Text + " Not Accepted"
            MsgBox(MSG)
        Else
            MSG = "Licence :- " + Txt_Licencekey.Text + " Accepted"
            MsgBox(MSG)
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
