Imports System.Threading

''' <summary>
''' Runs test code on one STA thread with a message loop, as the program runs: the My.Forms
''' default instances belong to the thread that made them, so every test uses this thread.
''' MsgBox calls are answered by CloseMessageBoxes, which records their texts.
''' </summary>
Public Module Ui
    Private Marshal As Control
    Private ReadOnly Started As New ManualResetEvent(False)
    Public ReadOnly Messages As New List(Of String)
    Private WithEvents Closer As Windows.Forms.Timer
    Public MessageAnswer As DialogResult = DialogResult.OK

    Private Sub Start()
        If Marshal IsNot Nothing Then Return
        Dim T As New Thread(Sub()
                                Marshal = New Control
                                Marshal.CreateControl()
                                Dim H = Marshal.Handle
                                Closer = New Windows.Forms.Timer With {.Interval = 200}
                                Closer.Start()
                                Started.Set()
                                Application.Run()
                            End Sub)
        T.SetApartmentState(ApartmentState.STA)
        T.IsBackground = True
        T.Start()
        Started.WaitOne()
    End Sub

    ''' <summary>Runs Action on the UI thread and hands back its exception, if any.</summary>
    Public Sub Run(ByVal Action As Action)
        Start()
        Dim Failure As Exception = Nothing
        Marshal.Invoke(New MethodInvoker(Sub()
                                             Try
                                                 Action()
                                             Catch ex As Exception
                                                 Failure = ex
                                             End Try
                                         End Sub))
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>Lets the message loop run for a while (timers, painting, serial replies).</summary>
    Public Sub Pump(ByVal Milliseconds As Integer)
        Dim Until = Now.AddMilliseconds(Milliseconds)
        Do While Now < Until
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Closes open message boxes with MessageAnswer and keeps their texts.</summary>
    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList
            If F.GetType.Name = "MessageBoxForm" Then
                SyncLock Messages
                    Messages.Add(F.Controls.Cast(Of Control).Select(Function(c) c.Text).Aggregate("", Function(a, b) a & " " & b) & " " & F.Text)
                End SyncLock
                F.DialogResult = MessageAnswer
                F.Close()
            End If
        Next
    End Sub
End Module
