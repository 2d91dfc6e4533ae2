Imports System.Diagnostics
Imports System.Threading
Imports ZALNOTIX.My

''' <summary>
''' The stand-in instrument on ./COM3 in the tests' working directory: socat links a
''' pseudo-terminal there to stubs/Instrument (a fresh process, so fresh state from its data
''' folder) and the program opens it as it opens a serial port. Tests connect to it through the
''' program's own home page and connection dialog.
''' </summary>
Public Module Instrument
    Private Socat As Process
    Private ReadOnly LogFile As String = Path.GetFullPath("instrument.log")
    Private ReadOnly Port As String = Path.GetFullPath("COM3")

    ''' <summary>stubs/ of the checkout: the test assembly sits in tests/bin/Debug/net48.</summary>
    Public Function StubsFolder() As String
        Dim Here = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        Return Path.GetFullPath(Path.Combine(Here, "..", "..", "..", "..", "stubs"))
    End Function

    ''' <summary>Starts the stand-in with an identity of data/identities.txt; returns when ./COM3 exists.</summary>
    Public Sub Start(ByVal Identity As String)
        [Stop]()
        File.Delete(LogFile)
        Dim Exe = Path.Combine(StubsFolder(), "Instrument", "bin", "Debug", "net48", "Instrument.exe")
        Dim Info As New ProcessStartInfo("socat", "PTY,raw,echo=0,link=" & Port & " ""EXEC:mono " & Exe & " " & Identity & """")
        Info.UseShellExecute = False
        Info.EnvironmentVariables("INSTRUMENT_LOG") = LogFile
        Info.EnvironmentVariables("INSTRUMENT_DATA") = Path.Combine(StubsFolder(), "Instrument", "data")
        Info.EnvironmentVariables.Remove("LD_PRELOAD")
        Socat = Process.Start(Info)
        Dim Until = Now.AddSeconds(10)
        Do Until File.Exists(Port) OrElse Now > Until
            Thread.Sleep(20)
        Loop
        If Not File.Exists(Port) Then Throw New Exception("socat made no " & Port)
    End Sub

    ''' <summary>Stops socat (and so the stand-in, whose input ends) and removes the link.</summary>
    Public Sub [Stop]()
        If Socat IsNot Nothing Then
            If Not Socat.HasExited Then
                Process.Start("kill", CStr(Socat.Id)).WaitForExit()
                Socat.WaitForExit(3000)
            End If
            Socat = Nothing
        End If
        File.Delete(Port)
    End Sub

    ''' <summary>The stand-in's log so far: one line per command with its answer.</summary>
    Public Function Log() As String
        If Not File.Exists(LogFile) Then Return ""
        Using Reader As New StreamReader(New FileStream(LogFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return Reader.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' Starts the stand-in and connects as the user does: in the main window the home page's
    ''' Connect button, then in the connection dialog the port list (filled on mouse down), the COM3
    ''' entry and Connect. Returns when the home page's handler has finished; throws if the
    ''' program is not connected.
    ''' </summary>
    Public Sub Connect(ByVal Identity As String)
        Start(Identity)
        Ui.Run(Sub()
                   MyProject.Forms.Frm_MainContainer.Show()
                   Ui.WhenShown(Of Dlg_ConnectionDialog)(Sub(d)
                                                              Raise(d.Cmb_CommPort, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                                                              d.Cmb_CommPort.SelectedItem = "COMM 3"
                                                              d.Btn_Connect.PerformClick()
                                                          End Sub)
                   MyProject.Forms.Frm_PrireTroHomePage.Btn_ConnectDFD.PerformClick()
                   If Not MyProject.Forms.Frm_MainContainer.Get_DFDConnected_State() Then Throw New Exception("Not connected to the stand-in; its log:" & vbLf & Log())
               End Sub)
    End Sub

    ''' <summary>
    ''' Disconnects through the same home page button when connected (going home first if another
    ''' screen is shown), then stops the stand-in.
    ''' </summary>
    Public Sub Disconnect()
        Ui.Run(Sub()
                   If MyProject.Forms.Frm_MainContainer.Get_DFDConnected_State() Then
                       If Not MyProject.Forms.Frm_PrireTroHomePage.Visible Then MyProject.Forms.Frm_MainContainer.Btn_Home.RaiseClick()
                       MyProject.Forms.Frm_PrireTroHomePage.Btn_ConnectDFD.PerformClick()
                   End If
               End Sub)
        [Stop]()
    End Sub
End Module
