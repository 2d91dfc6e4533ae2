Imports System.Threading

''' <summary>
''' Runs test code on one STA thread with a message loop, as the program runs: the My.Forms
''' default instances belong to the thread that made them, so every test uses this thread.
''' Modal boxes and dialogs are answered by Closer_Tick.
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

    ''' <summary>Files the next file dialogs answer, in order; Nothing cancels one.</summary>
    Public ReadOnly FileAnswers As New Queue(Of String)
    Private ReadOnly FormAnswers As New List(Of KeyValuePair(Of Type, Action(Of Form)))

    ''' <summary>Runs Answer once on the next shown form of type T (a modal dialog, say).</summary>
    Public Sub WhenShown(Of T As Form)(ByVal Answer As Action(Of T))
        FormAnswers.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) Answer(CType(f, T))))
    End Sub

    ''' <summary>A field of Target's class or of a class it derives from, public or not.</summary>
    Public Function Field(ByVal Target As Object, ByVal Name As String) As Object
        Dim T = Target.GetType
        Do Until T Is Nothing
            Dim F = T.GetField(Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If F IsNot Nothing Then Return F.GetValue(Target)
            T = T.BaseType
        Loop
        Return Nothing
    End Function

    ''' <summary>What the control raises when the user acts on it (its protected OnX method).</summary>
    Public Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod(Method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Target, New Object() {Args})
    End Sub

    ''' <summary>
    ''' Answers what the code under test shows modally: message boxes with MessageAnswer (their
    ''' texts are kept in Messages), file dialogs from FileAnswers, other forms by WhenShown.
    ''' </summary>
    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not F.Visible Then Continue For
            Dim Kind = F.GetType.Name
            If Kind = "MessageBoxForm" Then
                SyncLock Messages
                    Messages.Add(CStr(Field(F, "msgbox_text")))
                End SyncLock
                F.DialogResult = MessageAnswer
            ElseIf Kind = "DialogForm" AndAlso TypeOf Field(F, "owner") Is FileDialog Then
                Dim Dialog = Field(F, "owner")
                Dim Answer = If(FileAnswers.Count > 0, FileAnswers.Dequeue, Nothing)
                ' Clicked after this tick, so a box the dialog raises is answered by the next one.
                If Answer Is Nothing Then
                    F.BeginInvoke(New MethodInvoker(AddressOf CType(Field(Dialog, "cancelButton"), Button).PerformClick))
                Else
                    CType(Field(Dialog, "fileNameComboBox"), ComboBox).Text = Answer
                    F.BeginInvoke(New MethodInvoker(AddressOf CType(Field(Dialog, "openSaveButton"), Button).PerformClick))
                End If
            Else
                Dim Match = FormAnswers.FirstOrDefault(Function(a) a.Key Is F.GetType)
                If Match.Key IsNot Nothing Then
                    FormAnswers.Remove(Match)
                    Match.Value.Invoke(F)
                End If
            End If
        Next
    End Sub
End Module
