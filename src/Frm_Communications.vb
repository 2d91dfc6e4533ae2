''' <summary>
''' Shows a progress window for long operations. Callers set the status text and progress value, and
''' each update pumps pending window messages so the form repaints while the caller keeps working.
''' </summary>
Public Class Frm_Communications

    Private Sub Label1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.TextChanged

        ' Recentres the label horizontally whenever its text changes.
        Label1.Left = Me.Width / 2 - (Label1.Width / 2)
    End Sub

    Public Sub Operation_Complete()

        Me.Hide()

    End Sub

    Public Sub Set_Text_Label(ByVal LabelText As String)
        Label1.Text = LabelText
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Public Sub SetProgresBar(ByVal ProgressValue As Integer)
        ' Values above 100 are brought back down by 100, so 150 shows as 50.
        If ProgressValue > 100 Then
            ProgressValue -= 100
        End If
        Pbar_Download.Value = ProgressValue

        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub Frm_Communications_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

        Me.Opacity = 20
        ' Layout passes raised by Label1 moving or resizing keep the bar; other passes reset it to 0.
        If Not e.AffectedControl Is Label1 Then
            Pbar_Download.Value = 0
        End If
        System.Windows.Forms.Application.DoEvents()

    End Sub

End Class
