''' <summary>
''' Connects to a DFD on a chosen serial port, reads its model, serial number and OS version, shows
''' panel and alog counts, and offers to check for a software update. Connect_to_DFD copies the
''' device details into the form's Current fields only when GetModelDetails succeeds, and the update
''' check reads those fields. The Paint handler fills the model, serial and version labels from the
''' shared Ref_Info_DFD record rather than from those fields. DisconnectDFD reports only whether
''' Close_Comms(False) succeeded.
''' </summary>
Public Class Frm_UpdateFirmware


    Dim CurrentModel As String = ""
    Dim CurrentSoftwareVersion As String = ""
    Dim CurrentSerialNumber As String = ""


    Private Sub Frm_UpdateFirmware_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Pnl_Upgrade.Size = Me.Size

    End Sub
    Public Function Connect_to_DFD(ByVal CommPortSelected As String) As Boolean


        Dim Model As String = ""
        Dim Alogs As Integer
        Dim Panels As Integer
        Dim StrOut As String
        Dim OS_Version As String = ""
        Dim SerialNum As String = ""
        Alogs = 0
        Panels = 0
        StrOut = ""
        'are trying it after finding the connection
        If FindDFDOnComm(CommPortSelected) = True Then

            Dim softwareVers As Integer = 0
            ' If the lookup fails, the Current fields keep their earlier values, and the update
            ' check below runs with them.
            If GetModelDetails(Model, SerialNum, OS_Version, softwareVers) Then
                CurrentModel = Model
                CurrentSerialNumber = SerialNum
                CurrentSoftwareVersion = OS_Version
            End If
            'once we have connected we need some information
            Start_Operation("", Alogs, Panels)
            LBL_Panels.Text = Panels & " Panels"
            LBL_ALOGS.Text = Alogs & " Alogs"
            ' Model is the local value and stays empty if the details lookup failed.
            StrOut = Model & " Found - Would you like to check for software update"
            Dim MyResult As MsgBoxResult = MsgBox(StrOut, MsgBoxStyle.YesNo)

            If (MyResult = MsgBoxResult.Yes) Then
                ' Both branches show the server's software version; only the message differs.
                If Check_For_Update_File(CurrentModel, Models.Get_UnitDetails(CurrentModel).ModelType, CurrentSoftwareVersion) Then
                    LBL_AvailSWVersion.Text = Get_ServerVersionSoftware()
                    MsgBox("Updates are available")
                Else
                    LBL_AvailSWVersion.Text = Get_ServerVersionSoftware()
                    MsgBox("No Updates are available")
                End If

            End If

        Else
            MsgBox("Unable to Find DFD")

        End If

        ' Returns True on every path, including when no DFD was found.
        Return True
    End Function

    Public Function DisconnectDFD() As Boolean

        Dim RetVal As Boolean = False

        If Close_Comms(False) = True Then
            RetVal = True
        End If

        Return RetVal
    End Function

    Private Sub Frm_UpdateFirmware_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Runs on every repaint.
        LBL_Model.Text = Ref_Info_DFD.model
        LBL_SerialNum.Text = Ref_Info_DFD.serial_number
        LBL_SoftVer.Text = Ref_Info_DFD.softwareVers
    End Sub

    Private Sub Btn_UpdateSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_UpdateSet.Click

    End Sub
End Class
