''' <summary>
''' Pops up a small thumbnail of an A-scan waveform at the mouse position. ShowScreen stores the
''' points and forces a repaint, and the Paint handler draws the graticule and then the trace.
''' Clicking the picture or moving the mouse off the form hides it.
''' </summary>
Public Class WaveThumb
    Private Sub Pic_WaveThumb_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic_WaveThumb.Paint

        ' Graticule scaling always comes from the first alog of the first data file, whichever
        ' wave is shown.
        Graphical_Display.GD_DrawGraticale(sender, e, Pic_WaveThumb, PCDataFile(0).Alogs(0))

        Graphical_Display.GD_DisplayThicknessAlog(sender, e)
    End Sub


    Public Sub ShowScreen(ByVal PointArrayIn() As Double, ByVal Mouse As Point)
        Me.Show()
        Me.Location = Mouse

        ' The points are stored before Refresh so the repaint draws the new wave.
        Set_Current_AScanWaveArray(PointArrayIn)

        Pic_WaveThumb.Refresh()


    End Sub

    Public Sub CloseScreen()
        Me.Hide()

    End Sub


    Private Sub Pic_WaveThumb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pic_WaveThumb.Click
        Me.Hide()

    End Sub

    Private Sub WaveThumb_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DragLeave

    End Sub

    Private Sub WaveThumb_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        Me.Hide()
    End Sub
End Class
