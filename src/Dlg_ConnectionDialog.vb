''' <summary>
''' Lets the user pick a serial port and try to connect to a DFD on it. Each layout pass empties the
''' port list, and every mouse-down on the combo box rebuilds it from ports 1 to GetCommPortMax that
''' IsCommPortAvailable accepts. Connecting passes the chosen item's text to FindDFDOnComm and, on
''' success, records the connected state in Frm_MainContainer. The dialog then closes with OK, or
''' with Cancel on failure.
''' </summary>
Public Class Dlg_ConnectionDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub Cmb_CommPort_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Cmb_CommPort.Layout
        Me.Cmb_CommPort.Text = ""
    End Sub


    Private Sub Cmb_CommPort_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmb_CommPort.MouseDown
        Dim K As Integer = 1
        Dim CommPort As String

        Cmb_CommPort.Items.Clear()

        For K = 1 To GetCommPortMax()
            If IsCommPortAvailable(K) Then
                ' This item text is what FindDFDOnComm later receives, so port 3 is passed as
                ' "COMM 3".
                CommPort = "COMM " + CStr(K)
                Cmb_CommPort.Items.Add(CommPort)
            End If
        Next

    End Sub
    Private Sub Btn_Connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Connect.Click, Btn_Connect.DoubleClick

        ' The button stays disabled while the search runs, because both Click and DoubleClick
        ' start it.
        Btn_Connect.Enabled = False

        ' When already connected, no search runs and this handler sets no DialogResult before
        ' closing.
        If Frm_MainContainer.Get_DFDConnected_State() = False Then
            If FindDFDOnComm(CStr(Me.Cmb_CommPort.SelectedItem)) Then

                Frm_MainContainer.Set_DFDConnected_State(True)

                Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            End If

        End If

        Btn_Connect.Enabled = True
        Me.Close()

    End Sub

    Private Sub Cmb_CommPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_CommPort.SelectedIndexChanged

    End Sub

    Private Sub Dlg_ConnectionDialog_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        Cmb_CommPort.Items.Clear()
        Cmb_CommPort.Text = ""
    End Sub
End Class
