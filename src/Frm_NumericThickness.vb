Public Class Frm_NumericThickness
    Public ArrayThickness() As String      'Array For the thickness Values'
    Public Size_Thick As Long

    Private tracer As clsWriteLog

    Private Sub Download_KestrelV1Thickness()
        'This function downloads and stores the thickness data on a Kestrel v1 unit'

        'Current Unit Model = xxx
        'To Use D-9 download command for ATT2 must be used to downlaod a thickness location. 
        'The erro response required a \r rather than an ACK
        On Error GoTo Uname

        'Ensure Process running or Ok wil send a Halt Process & flagging is disabled'
        PROCESS_STARTED = True

        'Flush the data
        Flx_ThicknessData.Rows.Count = 1
        ' Clearing to one row keeps only the header row, then two blank rows are added so that row
        ' 1 exists before the first SetData.
        Flx_ThicknessData.Rows.Count = 3

        'D9 or higher unit only
        If Get_Unit_Model() >= 16 Then
            'Send Header Command to set Active Meta_Data bank = 1
            Lbl_Status.Text = "Downloading..."
            write_com("ARM", "", False, False, 0L, False, vbCr)
            write_com("WTB", Cmb_Location.Text, False, False, 0L, False, vbCr)
            write_com("WTL0", "", False, False, 0L, False, vbCr)

            'Set single byte ACK as the suffix ie \q \d \r
            Dim ATT2 As String
            ' The ATT2 reply is read until the single ACK byte Chr(6), so this array holds
            ' everything before it, split at each carriage return.
            Dim WavePackets() As String
            Dim DataChain() As String

            'Send command to download the first bank of Meta Data'
            ATT2 = write_com("ATT2", "", False, False, 0L, True, Chr(6))

            'Now will have a long serial buffer to split up [The structure is 1500 bytes of data Followed by , and then an ACK"
            WavePackets = Split(ATT2, vbCr)

            ' The loop stops one short of the last piece, because the text after the final vbCr is
            ' not a record. For example, three records give four pieces and fill rows 1 to 3.
            Dim Data_Cnt As Integer
            'Loops for each ATT command
            For Data_Cnt = 0 To WavePackets.GetUpperBound(0) - 1


                ' A record with fewer than six comma fields raises an index error, which jumps to
                ' Uname.
                DataChain = Split(WavePackets(Data_Cnt), ",")
                Flx_ThicknessData.SetData(Data_Cnt + 1, 1, DataChain(0))
                Flx_ThicknessData.SetData(Data_Cnt + 1, 2, DataChain(1))
                Flx_ThicknessData.SetData(Data_Cnt + 1, 3, DataChain(2))
                Flx_ThicknessData.SetData(Data_Cnt + 1, 4, DataChain(3))
                Flx_ThicknessData.SetData(Data_Cnt + 1, 5, DataChain(4))
                Flx_ThicknessData.SetData(Data_Cnt + 1, 6, DataChain(5))
                Flx_ThicknessData.Rows.Add()
            Next
            write_com("ALM", "", False, False, 0L, False, vbCr)
            Lbl_Status.Text = "Download Complete..."

            'Finished Processing so Reset Process Flag'
            PROCESS_STARTED = False
        Else
            ' Lower models get only this message, and no commands are sent to the unit.
            MsgBox("PrireTro Thickness Download only compatible with Raltevio D-10 & D20 Models")
        End If

        Exit Sub
Uname:
        Lbl_Status.Text = "Error in download..."
        PROCESS_STARTED = False
        Resume CloseUnit
CloseUnit:
        On Error Resume Next
        write_com("ALM", "", False, False, 0L, False, vbCr)

    End Sub

    Public Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'SAVE Data
        If Dlg_Savefile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim Filename As String = Dlg_Savefile.FileName
            ' InStr returns 0 when the text is absent, so any name containing ".xls" anywhere,
            ' including ".xlsx", is saved as Excel.
            If InStr(Filename, ".xls") > 0 Then
                Flx_ThicknessData.SaveExcel(Filename)
            Else
                Flx_ThicknessData.SaveGrid(Filename)
            End If
        Else
        End If

    End Sub

    Private Sub Dlg_Savefile_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Dlg_Savefile.FileOk


    End Sub

    Private Sub Btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

    Private Sub Btn_PrintGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PrintGrid.Click
        Flx_ThicknessData.PrintGrid("Thickness_Reading")
    End Sub

    Private Sub Frm_NumericThickness_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Flx_ThicknessData.Rows.Count = 3
    End Sub

   

    Public Function Get_FalconThickness(ByVal strToSend As String)
        Dim str_ReadIn As String
        Dim Data_Buffer As String = ""
        Dim data As String
        Dim ReadIn_Fields As Object
        Dim Attcnt As Integer
        Dim timeOut As Long
        timeOut = DateAndTime.Timer + 15 ' was  5 

        Size_Thick = 0
        write_com("ARM", "", False, False, 0L, False, vbCr)   't send ackknolegement

        ' The first location entry is sent as "0" rather than its displayed text.
        If Cmb_Location.SelectedIndex = 0 Then
            Data_Buffer = "0"
        Else
            Data_Buffer = Cmb_Location.Text
        End If

        write_com("WTB", Data_Buffer, False, False, 0L, False, vbCr)
        write_com("WTL0", "", False, False, 0L, False, vbCr)

        Send_Comms(strToSend & vbCr)
        'Now wait for the Linear data to be sent'
        'Provide Timeout system

        timeOut = DateAndTime.Timer + 15
        Attcnt = 0

        'clear the data table
        Flx_ThicknessData.Rows.Count = 1
        Flx_ThicknessData.Rows.Count = 3

        ' This loop exits when a whole line reads exactly "complete", or when nothing comes for
        ' 15 seconds.
        While str_ReadIn <> "complete"
            str_ReadIn = ""
            data = ""
            ' The line is built until Read_Data_Buffer returns exactly Chr(13), and the carriage
            ' return itself is dropped.
            While data <> Chr(13)
                'Grab the data from the buffer as it comes in and look for the terminating char
                If DateAndTime.Timer > timeOut Then Exit Function
                data = Read_Data_Buffer()
                If data <> Chr(13) Then
                    str_ReadIn = str_ReadIn & data
                End If
            End While

            clsWriteLog.WriteLog("DFD return: " & str_ReadIn)
            ReadIn_Fields = Split(str_ReadIn, ",")
            ' Only lines with exactly six fields (UBound 5) are stored, so "complete" and shorter
            ' lines are skipped.
            If UBound(ReadIn_Fields, 1) = 5 Then

                ' The array grows by one for each record. After three records it holds indices 0
                ' to 2 and Size_Thick is 3.
                ReDim Preserve ArrayThickness(Size_Thick)
                ArrayThickness(Size_Thick) = str_ReadIn

                Size_Thick = Size_Thick + 1
                ' DoEvents lets the grid repaint during a long download, but it also lets other
                ' button clicks run.
                Application.DoEvents()
                Flx_ThicknessData.SetData(Attcnt + 1, 1, ReadIn_Fields(0))
                Flx_ThicknessData.SetData(Attcnt + 1, 2, ReadIn_Fields(1))
                Flx_ThicknessData.SetData(Attcnt + 1, 3, ReadIn_Fields(2))
                Flx_ThicknessData.SetData(Attcnt + 1, 4, ReadIn_Fields(3))
                Flx_ThicknessData.SetData(Attcnt + 1, 5, ReadIn_Fields(4))
                Flx_ThicknessData.SetData(Attcnt + 1, 6, ReadIn_Fields(5))
                Flx_ThicknessData.Rows.Add()
                Attcnt = Attcnt + 1
                timeOut = DateAndTime.Timer + 15
            End If

        End While

    End Function

    Private Sub BtnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDownload.Click
        Dim UnitDetails_ As UnitDetails = Get_UnitDetails(Ref_Info_DFD.model)


        If UnitDetails_.ModelType = ZALNOTIXModels.Kestrel Then
            '----KETREL-----
            'Encoded Data for Kestrel Model 1'
            Download_KestrelV1Thickness()

        ElseIf UnitDetails_.ModelType = ZALNOTIXModels.Falcon Then
            Get_FalconThickness("ATT0")


        End If

    End Sub

End Class
