Partial Public Class Frm_PrireTroWaveform
    Inherits System.Windows.Forms.Form

    Private Sub Grp_DAC_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Tab_CalibrationData_SelectedTabChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Tab_CalibrationData.SelectedTabChanged
        Tab_CalibrationData.Refresh()
    End Sub
    ''' <summary>
    ''' Lays out the view ports for mode 0 (single large frame), 1 (two by two grid) or 2 (four
    ''' thumbnails plus a large fifth port). Any other value only moves the selection marker.
    ''' </summary>
    Private Sub ArrangeDuelView(ByVal DuelViewMode As Integer)
        'Resize the view ports depending on selected duel mode
        Dim NormalLargeView_Left As Integer = 0
        Dim NormalLargeView_FirstRow_Top As Integer = 0
        Dim NormalLargeView_SecondRow_Top As Integer = 239
        Dim NormalLargeView_SecondCol_Left As Integer = 225
        Dim NormalLargeView_ThirdCol_Left As Integer = 529
        Dim NormalLargeView_Height As Integer = 472
        Dim NormalLargeView_Width As Integer = 602
        Dim NormalLargeView_Size As Size
        Dim SmallView_Height As Integer = 118
        Dim SmallView_Width As Integer = 150
        Dim SmallView_Size As Size

        Dim BScanThumbnails_Left As Integer = 836
        Dim BScanThumbnails_Top As Integer = 0
        Dim BScanThumbnails_Margin As Integer = 5

        ' Grid cells leave a 3 px gap. Height 239 - 3 = 236 and width 529 - 225 - 3 = 301, so two
        ' cells fit side by side from left 225 and stacked from top 0.
        NormalLargeView_Size.Height = NormalLargeView_SecondRow_Top - 3
        NormalLargeView_Size.Width = NormalLargeView_ThirdCol_Left - NormalLargeView_SecondCol_Left - 3
        SmallView_Size.Height = SmallView_Height
        SmallView_Size.Width = SmallView_Width

        If DuelViewMode = 0 Then
            'View 1 -Return to normal view mode,showing only one scan frame:
            Pic_ViewPort2.Visible = False
            Pic_ViewPort3.Visible = False
            Pic_ViewPort4.Visible = False
            Pic_ViewPort5.Visible = False

            'Restore initial size and position of main frame:
            PictureBox1.Height = NormalLargeView_Height
            PictureBox1.Width = NormalLargeView_Width
            PictureBox1.Top = NormalLargeView_FirstRow_Top
            PictureBox1.Left = NormalLargeView_SecondCol_Left
        End If

        'Resize the view ports depending on selected duel mode
        If DuelViewMode = 1 Then
            'View 2 - Four view ports, but no B-Scan frame:
            'Show four equally sized view ports in a two by two grid

            Pic_ViewPort2.Visible = True
            Pic_ViewPort3.Visible = True
            Pic_ViewPort4.Visible = True
            Lbl_ActiveText.Visible = True
            PictureBox1.Size = NormalLargeView_Size
            Pic_ViewPort2.Size = NormalLargeView_Size
            Pic_ViewPort3.Size = NormalLargeView_Size
            Pic_ViewPort4.Size = NormalLargeView_Size

            ' Position of main frame and the three other screens:
            PictureBox1.Top = NormalLargeView_FirstRow_Top
            PictureBox1.Left = NormalLargeView_SecondCol_Left
            Pic_ViewPort2.Left = NormalLargeView_ThirdCol_Left
            Pic_ViewPort2.Top = NormalLargeView_FirstRow_Top
            Pic_ViewPort3.Left = NormalLargeView_SecondCol_Left
            Pic_ViewPort3.Top = NormalLargeView_SecondRow_Top
            Pic_ViewPort4.Left = NormalLargeView_ThirdCol_Left
            Pic_ViewPort4.Top = NormalLargeView_SecondRow_Top

            ' The fifth port is only used in thumbnail mode, so the grid hides it.
            Pic_ViewPort5.Visible = False

        End If

        If DuelViewMode = 2 Then
            'View 3 - B-Scans images and other view ports:
            'Show the four view ports as small thumbnails on the right
            'and one large view port in the main position.

            ' Select first B-Scan image as main waveform screen
            ViewPortPanels(5) = ViewPortPanels(1)

            ' Adjust the size of the B-Scans view ports:
            Pic_ViewPort2.Visible = True
            Pic_ViewPort3.Visible = True
            Pic_ViewPort4.Visible = True
            Lbl_ActiveText.Visible = True
            PictureBox1.Size = SmallView_Size
            Pic_ViewPort2.Size = SmallView_Size
            Pic_ViewPort3.Size = SmallView_Size
            Pic_ViewPort4.Size = SmallView_Size

            ' Position of the B-Scans on the right vertical strip:
            PictureBox1.Top = BScanThumbnails_Top
            PictureBox1.Left = BScanThumbnails_Left
            Pic_ViewPort2.Left = BScanThumbnails_Left
            ' Each thumbnail's Top is taken from the one above, so these lines must run in this
            ' order: tops 0, 123, 246 and 369 for 118 px thumbnails and a 5 px margin.
            Pic_ViewPort2.Top = PictureBox1.Top + PictureBox1.Height + BScanThumbnails_Margin
            Pic_ViewPort3.Left = BScanThumbnails_Left
            Pic_ViewPort3.Top = Pic_ViewPort2.Top + Pic_ViewPort2.Height + BScanThumbnails_Margin
            Pic_ViewPort4.Left = BScanThumbnails_Left
            Pic_ViewPort4.Top = Pic_ViewPort3.Top + Pic_ViewPort3.Height + BScanThumbnails_Margin

            ' Place the main large waveform view port in the main position
            Pic_ViewPort5.Height = NormalLargeView_Height
            Pic_ViewPort5.Width = NormalLargeView_Width
            Pic_ViewPort5.Left = NormalLargeView_SecondCol_Left
            Pic_ViewPort5.Top = NormalLargeView_FirstRow_Top
            ' The large fifth port takes the same place and size as the first port has in mode 0.
            Pic_ViewPort5.Visible = True
        End If

        ' After any layout change the selection returns to the first port and the marker follows
        ' its new position.
        SelectedViewPort = 1
        Lbl_ActiveText.Left = PictureBox1.Left
        Lbl_ActiveText.Top = PictureBox1.Top

        ' Sizes and positions alone do not redraw the content, so every port is repainted.
        PictureBox1.Refresh()
        Pic_ViewPort2.Refresh()
        Pic_ViewPort3.Refresh()
        Pic_ViewPort4.Refresh()
        Pic_ViewPort5.Refresh()
    End Sub
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox1.Click
        ' Clicking selects a port only while the multi-panel view is active. Otherwise the marker
        ' stays where it is.
        If DuelModeActive = True Then
            SelectedViewPort = 1
            Lbl_ActiveText.Top = PictureBox1.Top
            Lbl_ActiveText.Left = PictureBox1.Left
        End If
    End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox1.DoubleClick
        'Toggle ViewPort1 into the main large waveform view port 
        If DuelViewModeSelected = 2 Then
            ' Double-click only changes the large view in thumbnail mode, then repaints it.
            ViewPortPanels(5) = ViewPortPanels(1)
            Pic_ViewPort5.Refresh()
        End If
    End Sub

    Private Sub Pic_ViewPort2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Pic_ViewPort2.Click
        If DuelModeActive = True Then
            SelectedViewPort = 2
            Lbl_ActiveText.Top = Pic_ViewPort2.Top
            Lbl_ActiveText.Left = Pic_ViewPort2.Left
        End If
    End Sub

    Private Sub Pic_ViewPort2_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Pic_ViewPort2.DoubleClick
        'Toggle ViewPort2 into the main large waveform view port 
        If DuelViewModeSelected = 2 Then
            ViewPortPanels(5) = ViewPortPanels(2)
            Pic_ViewPort5.Refresh()
        End If
    End Sub

    Private Sub Pic_ViewPort3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Pic_ViewPort3.Click
        If DuelModeActive = True Then
            SelectedViewPort = 3
            Lbl_ActiveText.Top = Pic_ViewPort3.Top
            Lbl_ActiveText.Left = Pic_ViewPort3.Left
        End If
    End Sub

    Private Sub Pic_ViewPort3_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Pic_ViewPort3.DoubleClick
        'Toggle ViewPort3 into the main large waveform view port 
        If DuelViewModeSelected = 2 Then
            ViewPortPanels(5) = ViewPortPanels(3)
            Pic_ViewPort5.Refresh()
        End If
    End Sub

    Private Sub Pic_ViewPort4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Pic_ViewPort4.Click
        If DuelModeActive = True Then
            SelectedViewPort = 4
            Lbl_ActiveText.Top = Pic_ViewPort4.Top
            Lbl_ActiveText.Left = Pic_ViewPort4.Left
        End If
    End Sub

    Private Sub Pic_ViewPort4_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Pic_ViewPort4.DoubleClick
        'Toggle ViewPort4 into the main large waveform view port 
        If DuelViewModeSelected = 2 Then
            ViewPortPanels(5) = ViewPortPanels(4)
            Pic_ViewPort5.Refresh()
        End If
    End Sub

    Private Sub NPl_DataSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PBtn_BScans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' All five ports are repainted so they redraw with the new scan display setting.
        CurrentScanDisplay = 1
        PictureBox1.Refresh()
        Pic_ViewPort2.Refresh()
        Pic_ViewPort3.Refresh()
        Pic_ViewPort4.Refresh()
        Pic_ViewPort5.Refresh()
    End Sub

    Private Sub Btn_Download_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Download.Click
        'procedure to download live data from the Ultrasonic gauge using a quick method of reusing existing code

        Dim Response As String = ""
        'ask user if ok to continue with download
        If MsgBox(My.Resources.RS_ConfirmGrab, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            ' With no gauge connected the confirmed request does nothing.
            If Frm_MainContainer.Get_DFDConnected_State Then
                Btn_Download.Enabled = False
                ' Progress updates go to the quick download bar until the Finally block or the
                ' timeout branch restores the transfer bar.
                Download_ProgressBar = Quickdownload_Progress
                'open Frm_Communications
                'centre the communications form on screen
                Frm_Communications.Top = Frm_MainContainer.Top + (Frm_MainContainer.Height - Frm_Communications.Height) / 2
                Frm_Communications.Left = Frm_MainContainer.Left + (Frm_MainContainer.Width - Frm_Communications.Width) / 2
                Frm_Communications.Show()
                Frm_Communications.Set_Text_Label(My.Resources.RS_Current_Settings)

                ' The bar goes to 0 before the receive structure is rebuilt, then to 3 to show the
                ' read is pending.
                Set_ProgressBar(0) '0% progress bar reset
                ReInitialise_PCDataFileStruct(0, 4) 'reinitialise receiving structure
                PCDataFile(0).IsLoaded = True 'flag new a-scan as loaded
                PCDataFile(0).Filename = "Current Settings"
                Set_ProgressBar(3) '3% progress bar set to show read pending
                Response = write_com("ARM", "", False, False) 'get settings
                ' InStr returns 0 when "6" is absent. Any response containing it is treated as a
                ' timeout and skips the download.
                If InStr(Response, CStr(6)) = 0 Then  'check for timeout
                    Try
                        'get A-scan loaded into data structure
                        Get_Alog(0, 0, True)
                        ' The linear data is requested only after the A-scan has been read into
                        ' the structure.
                        Response = write_com("ALM", "", False, False) 'get Linear data
                        PictureBox1.Refresh()
                    Catch ex As Exception
                        MsgBox(My.Resources.RS_ErrorCode + "2005 - Error Downloading Waveform")
                    Finally
                        Frm_Communications.Hide()
                        ' This runs whether the waveform read succeeds or throws, so the progress
                        ' target is restored after a failed read too.
                        Download_ProgressBar = Transfer_ProgressBar 'Exit retrieve from DFD
                        Btn_Download.Enabled = True
                    End Try
                Else 'timeout error
                    Frm_Communications.Hide()
                    Download_ProgressBar = Transfer_ProgressBar 'Exit retrieve from DFD
                    MsgBox(My.Resources.RS_CommError)
                End If
                ' The button is enabled again on both the success and timeout paths.
                Btn_Download.Enabled = True
            End If
        End If
    End Sub
End Class
