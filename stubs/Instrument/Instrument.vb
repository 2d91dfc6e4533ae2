' Stand-in for the ultrasonic instrument on the serial link: reads commands on standard input and answers on standard output.
Imports System.IO
Imports System.Text

''' <summary>
''' socat joins standard input and output to a pseudo-terminal that the program opens as COMn.
''' Usage: Instrument.exe [identity] [log file]. The identity is a name in data/identities.txt
''' (default "plan"). The log goes to the second argument, else INSTRUMENT_LOG, else instrument.log
''' in the working directory. The data folder is INSTRUMENT_DATA, else ../../../data from the exe.
''' Commands end with CR; LF and empty lines are ignored. Every command gets an answer, written
''' at once and flushed.
''' </summary>
Module Instrument

    Private Output As Stream
    Private Log As StreamWriter

    Sub Main(ByVal args() As String)
        Dim identity As String = "plan"
        Dim logPath As String = Environment.GetEnvironmentVariable("INSTRUMENT_LOG")
        Dim dataPath As String = Environment.GetEnvironmentVariable("INSTRUMENT_DATA")
        If args.Length > 0 Then identity = args(0)
        If args.Length > 1 Then logPath = args(1)
        If String.IsNullOrEmpty(logPath) Then logPath = "instrument.log"
        If String.IsNullOrEmpty(dataPath) Then dataPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "data")

        Log = New StreamWriter(logPath, True, Encoding.ASCII)
        Log.AutoFlush = True
        Dim unit As New InstrumentState(dataPath, identity)
        Log.WriteLine(Now.ToString("HH:mm:ss.fff") & "  start: identity " & identity & " = " & unit.Model & " / " & unit.Firmware & ", data " & Path.GetFullPath(dataPath))

        Dim input As Stream = Console.OpenStandardInput(1)
        Output = Console.OpenStandardOutput()
        Dim line As New StringBuilder
        Dim b As Integer = input.ReadByte()
        Do While b >= 0
            If b = 13 Then
                If line.Length > 0 Then Answer(unit, line.ToString())
                line.Length = 0
            ElseIf b <> 10 Then
                line.Append(ChrW(b))
            End If
            b = input.ReadByte()
        Loop
        Log.WriteLine(Now.ToString("HH:mm:ss.fff") & "  end of input")
    End Sub

    Private Sub Answer(ByVal unit As InstrumentState, ByVal command As String)
        Dim reply As String = unit.Answer(command)
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(reply)
        Output.Write(bytes, 0, bytes.Length)
        Output.Flush()
        Log.WriteLine(Now.ToString("HH:mm:ss.fff") & "  " & Shown(command, 200) & "  ->  " & Shown(reply, 80))
    End Sub

    ''' <summary>Control characters as &lt;US&gt; and the like; long text cut, with its length.</summary>
    Private Function Shown(ByVal text As String, ByVal max As Integer) As String
        Dim names() As String = {"NUL", "SOH", "STX", "ETX", "EOT", "ENQ", "ACK", "BEL", "BS", "HT", "LF", "VT", "FF", "CR", "SO", "SI", "DLE", "DC1", "DC2", "DC3", "DC4", "NAK", "SYN", "ETB", "CAN", "EM", "SUB", "ESC", "FS", "GS", "RS", "US"}
        Dim s As New StringBuilder
        For Each c As Char In If(text.Length > max, text.Substring(0, max), text)
            If AscW(c) < 32 Then s.Append("<" & names(AscW(c)) & ">") Else s.Append(c)
        Next
        If text.Length > max Then s.Append(" ... (" & text.Length & " bytes)")
        Return s.ToString()
    End Function

End Module
