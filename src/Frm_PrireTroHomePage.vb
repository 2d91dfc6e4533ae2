Imports System.Drawing.Printing
Imports C1.C1FlexGrid
Imports VillaSoft.Framework.WithEventsExtended
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Public Class Frm_PrireTroHomePage


#Region "Button Event Handlers"
    ''' <summary>
    ''' Connects when no device is connected and disconnects otherwise, then sets the buttons to
    ''' match the device's model type.
    ''' </summary>
    Public Sub Btn_ConnectDFD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ConnectDFD.Click

        If (Frm_MainContainer.Get_DFDConnected_State() = False) Then
            'Not connected to a DFD so Show Dialog to get user to Locate the COM port and connect to connected Device
            If (Dlg_ConnectionDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                ' The dialog can return OK without a live link, so the connected state is read
                ' again before any device command is sent.
                If (Frm_MainContainer.Get_DFDConnected_State()) Then 'need to check this as it is persistant in testing only could miss a disconnect when off homescreen

                    'send command to get DFD details
                    Get_Unit_Model()
                    Select Case Ref_Info_DFD.Modeltype
                        ' A model type of 0 means an unsupported device; the buttons and labels
                        ' stay in their disconnected state.
                        Case Is = 0
                            MsgBox(My.Resources.RS_DevceNoSupported)
                        Case Else
                            Dim SectionName As String = "" ' Start First Section
                            Dim File_Strt_Addr As Integer = 0 'start from address 0
                            Dim Bytes_To_Read As Integer = 0 'read all of the Log file to Build File Structure List
                            Start_Operation(SectionName, File_Strt_Addr, Bytes_To_Read)


                            '***** send command to get DFD details continued ***************
                            'enable disable buttons
                            Btn_System_Update.Enabled = True


                            'change button text on connect button(Btn_ConnectDFD) to disconnect  and image
                            Btn_ConnectDFD.Text = "Disconnect"
                            ' Index 1 of ImgList_Button is the disconnect image and index 0 is the
                            ' connect image.
                            Btn_ConnectDFD.Image = ImgList_Button.Images(1)


                            'Display Link info on Home screen
                            Lbl_ConnectedModel.Text = Ref_Info_DFD.model
                            Lbl_ConnectedSerial.Text = Ref_Info_DFD.serial_number
                            Lbl_ConnectedSoftware.Text = Ref_Info_DFD.softwareVers
                            Grp_Maintaince.Visible = False


                            'Display available
                            If (Ref_Info_DFD.Modeltype >= 2) Then

                                ' For model types 2 and 3 this button sits inside Grp_Maintaince,
                                ' which stays hidden, so it is not seen until model type 4 or
                                ' higher.
                                Btn_DSeriesLicence.Visible = True
                                If (Ref_Info_DFD.Modeltype >= 4) Then
                                    ' Index 1 of ImgList_Thickness is the inspection plan image
                                    ' and index 0 is the plain thickness image.
                                    Btn_Off_Thickness.Image = ImgList_Thickness.Images.Item(1)
                                    Btn_InspectTransfer.Visible = True
                                    Btn_InspectTransfer.Enabled = True
                                    Grp_Maintaince.Visible = True
                                    If (Ref_Info_DFD.Modeltype >= 5) Then

                                    End If
                                Else 'Need to check for old DFD without thickness
                                    Btn_InspectTransfer.Enabled = False
                                    Btn_Off_Thickness.Image = ImgList_Thickness.Images(0)
                                    Btn_InspectTransfer.Visible = False

                                End If
                            Else
                                'DFD Initial start so does not have the details of the Funcitonality and so disable inspection plan option
                                Btn_InspectTransfer.Enabled = False
                                Btn_Off_Thickness.Image = ImgList_Thickness.Images(0)
                                Btn_InspectTransfer.Visible = False
                                Btn_APB_View.Image = ImgList_APBBtnImages.Images(0)
                                Btn_APB_View.Text = "Alog && Panel View"
                            End If
                            ' Every supported model type enables thickness data, whichever image
                            ' the button shows.
                            Btn_Off_Thickness.Enabled = True
                    End Select
                End If
            End If
        Else
            'Disconnect From DFD.
            If (Close_Comms(False)) Then 'close comms
                'it is assumed close comms will always succeed
                Frm_MainContainer.Set_DFDConnected_State(False)

                'change button text on connect button(Btn_ConnectDFD) to connect  and image
                Btn_System_Update.Enabled = False
                Btn_DSeriesLicence.Visible = False
                Btn_InspectTransfer.Visible = False
                Btn_Off_Thickness.Image = ImgList_Thickness.Images(0) ' select thinne Thickness button
                Btn_ConnectDFD.Text = "Connect"
                Btn_ConnectDFD.Image = ImgList_Button.Images(0)
                Lbl_ConnectedModel.Text = ""
                Lbl_ConnectedSerial.Text = ""
                Lbl_ConnectedSoftware.Text = ""
                Btn_Off_Thickness.Enabled = False
                Grp_Maintaince.Visible = False
                ' The device details are reset after the screen is cleared, so no label keeps
                ' showing the old device.
                Initialise_Ref_Info_DFD()
            End If

        End If

    End Sub


    Private Sub Btn_APB_View_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_APB_View.Click
        Frm_MainContainer.RTab_Waveforms_display()
    End Sub
    Private Sub Btn_Off_Thickness_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Off_Thickness.Click

        ' Model types up to 2 open the numeric thickness view, and types 3 to 5 open the
        ' inspection plan data view. Any higher type does nothing.
        If (Ref_Info_DFD.Modeltype <= 2) Then
            Frm_MainContainer.RTab_NumThickness_display()
        ElseIf (Ref_Info_DFD.Modeltype <= 4) Then
            Frm_MainContainer.InspectionplanDataViewDisplay()
        ElseIf (Ref_Info_DFD.Modeltype = 5) Then
            Frm_MainContainer.InspectionplanDataViewDisplay()

        End If

    End Sub

    Private Sub Btn_InspectTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_InspectTransfer.Click
        Frm_MainContainer.Rtab_Transfer_display(PreferredScreen.DTab_InspectionPlan)
    End Sub

    Private Sub Btn_DSeriesLicence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DSeriesLicence.Click
        Frm_MainContainer.LicenceKeyEntry_Display()
    End Sub
#End Region


    Public Sub Loaded_New_IP(Optional ByVal AlarmsSet As Boolean = False)

    End Sub

End Class
