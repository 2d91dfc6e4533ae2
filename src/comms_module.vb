' Runs a serial link to the connected unit (the DFD). It opens the port, sends text commands and
' colon-prefixed hex records, collects the replies, and uses them to identify the unit, read its
' serial number, licences and stored records, and rewrite its software and language blocks.
' Received bytes go from the port's DataReceived handler into the shared DataBuffer, and write_com
' drains that buffer one character at a time until an ACK, NAK or BEL byte or the end character
' arrives. Open_Comms must succeed before any other exchange, since every call goes through
' RS232_SerialPort. Files are loaded into DFD_File slots before START_PROCEDURE erases the unit
' and writes them back in a fixed order, and module-level state such as Ref_Info_DFD,
' LANGUAGE_STORED, DFD_SERIAL_NUMBER and PROCESS_STARTED carries results from one step to the
' next.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.IO.Ports

Module comms_module

    'These are the key kestral licence codes
    Private Const DACCode As String = "8b3"    'ver1 = 5790  
    Private Const TCGCode As String = "8b4"    'ver2= 5796
    ''' <summary>
    ''' This and the other licence codes are matched as substrings of the comma-separated AMX reply
    ''' in Check_Kestrel_Licences, so a field containing a code anywhere sets the matching Enabled
    ''' flag in Ref_Info_DFD.
    ''' </summary>
    Private Const AVGCode As String = "8b5"    'ver1= 5797   ver2= 5805
    Private Const AWSCode As String = "8b6"    'ver1= 5798   ver2= 5806
    Private Const APICode As String = "8b7"    'ver1= 5799   ver2= 5807
    Private Const BSCANCode As String = "8bc"    'Ver2= 5818
    Private Const GATE2Code As String = "7d6"    'Ver2= 5818

    ''' <summary>
    ''' write_com calls this only when the trace checkbox is ticked, but Send_Command and Send_Comms
    ''' write to it on every send.
    ''' </summary>
    Private tracer As clsWriteLog
#Region "  comms declarations    "
    Private WithEvents serialPort As New SerialPort
    ''' <summary>
    ''' The one port that all exchanges use. Open_Comms replaces it with a new instance on each
    ''' call, and because the field is WithEvents the DataReceived handler moves to the new
    ''' instance. write_com returns at once while it is Nothing or closed.
    ''' </summary>
    Private WithEvents RS232_SerialPort As SerialPort

    'KEYRES = CHAR(138) 'HEX 8A
    'ACK    = CHAR(6)   'HEX 06
    'NACK   = CHAR(21)  'HEX 15
    'BEL    = CHAR(7)   'HEX 07
    'ESC    = CHAR(27)  '

    Public Const ACK As Integer = 6
    ''' <summary>
    ''' These are the single bytes that write_com treats as a complete reply; it returns them as the
    ''' words ACK, NAK and BEL.
    ''' </summary>
    Public Const NACK As Integer = 21
    Public Const BEL As Integer = 7

    Public Const EOT As Char = Chr(4)
    ''' <summary>
    ''' GS and RS have the same values as the record and field separators that the
    ''' Process_Advanced_* methods split on with Chr(29) and Chr(30).
    ''' </summary>
    Public Const GS As Char = Chr(29)
    Public Const RS As Char = Chr(30)
    Public Const US As Char = Chr(31)
    Public Const FS As String = Chr(31)
    Public Const CR As Char = Chr(13)
    Public Const LF As Char = Chr(10)

    ''' <summary>
    ''' Holds the highest valid index, not a count. Load_names_file counts entries up and subtracts
    ''' one at the end. A load that finds no SystemModel block decrements the value without
    ''' resetting it, so after a first such load it is -1 and the Populate and Get_Filename loops
    ''' run zero times.
    ''' </summary>
    Public MaxUnitNames As Long = 0
    ''' <summary>
    ''' Unit_Name(i) is the display name and Unit_FileNames(i) is the hex file for it. Both arrays
    ''' are regrown together with ReDim Preserve, so they always have the same length.
    ''' </summary>
    Public Unit_Name(MaxUnitNames) As String
    Public Unit_FileNames(MaxUnitNames) As String

    ''' <summary>
    ''' Same highest-index rule as MaxUnitNames, for the SystemLang block. Unit_Lang and
    ''' Unit_Lang_FileNames pair a language name with its file.
    ''' </summary>
    Public MaxLangNames As Long = 0
    Public Unit_Lang(MaxLangNames) As String
    Public Unit_Lang_FileNames(MaxLangNames) As String

    ''' <summary>
    ''' Eleven load slots filled by show_files. START_PROCEDURE uses 0 for the software image, 1 to
    ''' 6 for the languages of LANGUAGE_STORED(0) to (5), and 7 and 8 for the USB loader and host
    ''' images. FileSize is the upper bound of FileArray, that is, the line count minus one.
    ''' </summary>
    Public DFD_File(10) As File_Info_DFD
    ''' <summary>
    ''' Holds the parsed names file at index 0 for Load_names_file. Get_Current_SWVersion declares a
    ''' local array with the same name, so it leaves this one untouched.
    ''' </summary>
    Public DFD_Download_File(1) As File_Info_DFD

    Public blDownloadCancel As Boolean

    'USE THIS TO STORED WHAT LANGUAGE SLOT HAS WHICH LANGUAGE LOADED
    Public LANGUAGE_STORED(5) As String
    ''' <summary>
    ''' Serial read by Get_Serial_Number. START_PROCEDURE falls back to Ref_Info_DFD.serial_number
    ''' when this is empty or NO SERIAL NUMBER, and then writes the value back to the unit twice
    ''' through Assign_Serial_Number.
    ''' </summary>
    Public DFD_SERIAL_NUMBER As String

    ''' <summary>
    ''' Model name used to choose the software file. START_PROCEDURE fills it from
    ''' Ref_Info_DFD.model when it is blank or UNKNOWN MODEL.
    ''' </summary>
    Public strModelName As String
    Public SoftwareVersion As String
        ''' <summary>
        ''' START_PROCEDURE and USB_UPDATE_PROCEDURE set display and str_1 before each step, as that
        ''' step's caption.
        ''' </summary>
        Public DISPLAY_MESSAGE As Message_info
        ''' <summary>
        ''' Details of the connected unit, rebuilt by Get_Unit_Model: cleared by
        ''' Initialise_Ref_Info_DFD, then filled from the AMD and AMF replies and, for model types 2
        ''' and up, from the licence flags.
        ''' </summary>
        Public Ref_Info_DFD As Ref_Info

    ''' <summary>
    ''' Set True by Get_Serial_Number, FindDFDOnComm and Start_Operation, and cleared by write_com
    ''' when reading the buffer throws. While it is False, Check_MEM_Addr reports ERROR instead of
    ''' EMPTY.
    ''' </summary>
    Public PROCESS_STARTED As Boolean

    ''' <summary>
    ''' One loaded text file. FileArray holds its lines with CR removed, and FileSize is the upper
    ''' index of FileArray, so every loop over a file runs 0 To FileSize inclusive.
    ''' </summary>
    Public Structure File_Info_DFD
        Dim FileName As String
        Dim FileSize As Long
        Dim FileArray() As String
    End Structure

    Public Structure Message_info
        Dim display As Boolean
        Dim str_1 As String
    End Structure
    ''' <summary>
    ''' Modeltype is a String but is compared with numbers elsewhere. Option Strict Off converts it,
    ''' so assigning 0 stores "0", and a test such as &gt;= 2 reads the text as a number.
    ''' </summary>
    Public Structure Ref_Info
        Dim serial_number As String
        Dim model As String
        Dim Modeltype As String
        Dim softwareVers As String
        Dim slot1 As String
        Dim slot2 As String
        Dim slot3 As String
        Dim slot4 As String
        Dim slot5 As String
        Dim slot6 As String
        Dim API_Enabled As Boolean
        Dim AVG_Enabled As Boolean
        Dim AWS_Enabled As Boolean
        Dim BScan_Enabled As Boolean
        Dim DAC_Enabled As Boolean
        Dim Gate2_Enabled As Boolean
    End Structure
    'FOR WIZARD
    Public Const MaxWizardBoxes As Integer = 13
    Public Const WizardBoxe_ERROR As Integer = 11
    Public Const WizardBox_Width As Integer = 515
    Public Const WizardBox_Height As Integer = 285
    Public Const WizardBox_Left As Integer = 10
    Public Const WizardBox_Top As Integer = 50

    Public Const KestralBaud As String = "57600"
    Public Const FalconBaud As String = "57600"

    ''' <summary>
    ''' Used only by IsPortAvailable to test whether a port can be opened; it is separate from
    ''' RS232_SerialPort.
    ''' </summary>
    Private m_CommPort As New Rs232

#End Region

    ''' <summary>
    ''' Set by Open_Comms on success and cleared by Close_Comms.
    ''' </summary>
    Private DFD_Connected As Boolean = False

    ''' <summary>
    ''' Third space-separated word of the AMD reply, set by Get_Unit_Model.
    ''' </summary>
    Public SerialNumber As String

    ''' <summary>
    ''' Clears only the text fields; the licence Enabled flags are reset by Check_Kestrel_Licences.
    ''' </summary>
    Public Sub Initialise_Ref_Info_DFD()
        Ref_Info_DFD.model = ""
        Ref_Info_DFD.softwareVers = ""
        Ref_Info_DFD.serial_number = ""
        Ref_Info_DFD.Modeltype = 0
        Ref_Info_DFD.slot1 = ""
        Ref_Info_DFD.slot2 = ""
        Ref_Info_DFD.slot3 = ""
        Ref_Info_DFD.slot4 = ""
        Ref_Info_DFD.slot5 = ""
        Ref_Info_DFD.slot6 = ""
    End Sub


#Region "comms functions"

    ''' <summary>
    ''' Opens the port with 8 data bits, no parity, one stop bit and no handshake. Unless
    ''' Download_Mode is set, it then checks the link by sending ARM and expecting the reply ACK,
    ''' retrying once after closing. Returns SUCCESS when the port ends up open, a failure text when
    ''' an exception is thrown, and Nothing otherwise. sBaudrate must parse as an integer, for
    ''' example "115200" from FindDFDOnComm.
    ''' </summary>
    Public Function Open_Comms(ByVal sComPort As String, ByVal sBaudrate As String, Optional ByVal Download_Mode As Boolean = False) As String

        Dim i As Integer

        Dim n_ComPort As String
        Dim ret_value As String

        ' Only the result of StringOutNumbers follows the COM prefix, so callers may pass labels
        ' such as "COMM 3", as FindDFDOnComm does.
        n_ComPort = StringOutNumbers(sComPort)

        Try

            RS232_SerialPort = New SerialPort()
            RS232_SerialPort.PortName = "COM" & n_ComPort
            RS232_SerialPort.BaudRate = Convert.ToInt32(sBaudrate)
            RS232_SerialPort.Parity = Parity.None
            RS232_SerialPort.DataBits = 8
            RS232_SerialPort.StopBits = StopBits.One
            RS232_SerialPort.Handshake = Handshake.None
            ' Each ReadLine in Send_Command is bounded by this 5 second timeout, and Send_Command
            ' turns the resulting timeout into ERROR.
            RS232_SerialPort.ReadTimeout = 5000

            ' Emptying the shared buffer before opening means bytes left from an earlier session
            ' are not taken as replies.
            DataBuffer.FlushBuffer()
            RS232_SerialPort.Open()
            ' Both control lines are raised only after the port is open, and the 100 ms pause that
            ' follows comes before the second open check and before any data is sent.
            RS232_SerialPort.RtsEnable = True
            RS232_SerialPort.DtrEnable = True

            System.Threading.Thread.Sleep(100)
            If RS232_SerialPort.IsOpen = False Then
                RS232_SerialPort.Open()
            End If

            'THIS IS NEEDED TO PERFORM LOCAL COMM
            System.Windows.Forms.Application.DoEvents()

            With RS232_SerialPort
                .DiscardInBuffer()
                .DiscardOutBuffer()
            End With


            If Download_Mode = False Then
                ' write_com returns the word ACK only when the first control byte received is 6.
                ' On any other result the port is closed (which also sends ALM), reopened, and ARM
                ' is tried again. The result of that second attempt does not change what this
                ' method returns.
                If write_com("ARM", "", False, False, 3) <> "ACK" Then
                    ' Path 36
                    Call Close_Comms()

                    If RS232_SerialPort.IsOpen = False Then
                        RS232_SerialPort.Open()
                    End If

                    If write_com("ARM", "", False, False, 3) <> "ACK" Then
                        ' Path 37
                    End If
                End If
            End If

            ' When the port is not open here, ret_value stays Nothing, and FindDFDOnComm treats
            ' anything other than SUCCESS as not found.
            If RS232_SerialPort.IsOpen Then
                ret_value = "SUCCESS"
                DFD_Connected = True
            End If


        Catch ex As Exception

            ' Any exception, such as a bad port name or a port that cannot be opened, ends here
            ' after a message box.
            ret_value = sComPort & " - " & "Failed to Open."
            MsgBox(ex.ToString)


        End Try


        Return ret_value


    End Function

    Private Sub RS232_SerialPort_PinChanged(ByVal sender As Object, ByVal e As System.IO.Ports.SerialPinChangedEventArgs)

        Select Case e.EventType
            Case SerialPinChange.Break

            Case SerialPinChange.CDChanged

            Case SerialPinChange.CtsChanged

            Case SerialPinChange.DsrChanged

            Case SerialPinChange.Ring

        End Select

    End Sub

    ''' <summary>
    ''' Returns True only when it found the port open and closed it. A port that is already closed
    ''' gives False with no message. A Nothing port throws inside the Try, which gives False with a
    ''' message box. Outside download mode it sends ALM first, with a one second reply wait.
    ''' </summary>
    Public Function Close_Comms(Optional ByVal download_mode As Boolean = False) As Boolean

        Dim ret_value As Boolean

        Try

            If RS232_SerialPort.IsOpen = True Then
                If Not download_mode Then
                    write_com("ALM", "", False, False, 1)
                End If

                RS232_SerialPort.Close()

                DFD_Connected = False
                ret_value = True

            End If

        Catch ex As Exception
            ret_value = False
            MsgBox(ex.ToString)
        End Try


        Return ret_value


    End Function
    ''' <summary>
    ''' Sends cmd &amp; value &amp; CR and returns the reply. The result is ACK, NAK or BEL when one
    ''' of those bytes arrives, the header hex when HEADER_INFO is set, and otherwise the text
    ''' received up to endchar with everything through the first comma removed unless WHOLE_STRING
    ''' is set. It returns Nothing when the port is missing or closed, N/A without sending when
    ''' value is N/A, and ERROR when sending or reading throws.
    ''' </summary>
    Public Function write_com(ByVal cmd As String, Optional ByVal value As String = "", _
                            Optional ByVal DOWNLOAD_MODE As Boolean = False, _
                            Optional ByVal HEADER_INFO As Boolean = False, _
                            Optional ByVal wait_time As Long = 0, _
                            Optional ByVal WHOLE_STRING As Boolean = False, _
                            Optional ByVal endchar As String = vbCr) As String

        Dim i, length, IFPOS As Integer
        Dim ret_value As String


        Dim strSend As String = ""
        Dim StartTime As Double
        Dim stop_time As Double

        Dim m_Data As String = String.Empty

        Dim n, AA As Integer

        Dim WRITELOGS As Boolean = False
        ' Nothing is folded to an empty string so the value tests below only need to compare text.
        If value Is Nothing Then
            value = ""
        End If

        ' Tracing follows a checkbox on the main form, which is read again on every call.
        If Frm_MainContainer.Btn_KeepTrace.Checked = True Then
            WRITELOGS = True
        End If

        If WRITELOGS = True Then tracer.WriteLog("Write to DFD: " & cmd & " " & value)
        Dim m_end_timestamp As Double
        Const CR As String = vbCr

        Dim char_read As String = ""
        Dim blink_timeout As Double

        Dim ch, str_line, ret_Hex2, header As String


        Dim count, lenght_1, max_chars As Integer

        'SEND COMMAND SAVING NEEDED TO VERIFY IT STILL THERE


        'PC PACE YOURSELF SO DFD CAN KEEP UP
        System.Threading.Thread.Sleep(40)


        ' Exit Function returns Nothing here, not ERROR, so a caller that tests only for ERROR
        ' takes this as an ordinary reply.
        If RS232_SerialPort Is Nothing OrElse RS232_SerialPort.IsOpen = 0 Then Exit Function


        ' ARM, ALM and AMF get an extra half second of message pumping before the buffers are
        ' cleared.
        If cmd = "ALM" Or cmd = "ARM" Or cmd = "AMF" Then
            stop_time = DateAndTime.Timer + 0.5
            Do While stop_time > DateAndTime.Timer
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If


        If wait_time > 0 Then
            blink_timeout = wait_time
        Else
            blink_timeout = 20
        End If


        'CLEAR BUFFERS
        Try
            ' Both port buffers and DataBuffer are cleared so that only bytes arriving after this
            ' command count as its reply. Discard errors are ignored.
            With RS232_SerialPort
                .DiscardOutBuffer()
                .DiscardInBuffer()
            End With
        Catch
        End Try
        DataBuffer.FlushBuffer()

        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Application.DoEvents()

        Try
            'UPDATE OPERATION LABEL ON DISPLAY
            If value = "" Then
                strSend = cmd & vbCr
                If RS232_SerialPort.IsOpen Then
                    RS232_SerialPort.Write(strSend)
                End If
            Else
                ' Passing N/A as value returns N/A without writing anything to the port.
                If value = "N/A" Then
                    ret_value = "N/A"
                    If WRITELOGS = True Then tracer.WriteLog("return: " & ret_value)
                    Return ret_value
                Else
                    strSend = cmd & value & vbCr
                    RS232_SerialPort.Write(strSend)
                End If
            End If
            System.Windows.Forms.Application.DoEvents()
            ' Shows the last text sent on the communications form; this happens on every call, not
            ' only during downloads.
            Frm_Communications.OperationLabel.Text = strSend

        Catch ex As Exception
            ret_value = "ERROR"
            If WRITELOGS = True Then tracer.WriteLog("return: " & ret_value)
            MsgBox(ex.ToString)
            Return ret_value
        End Try


        str_line = ""
        ret_value = ""



        'MAX_RESPONSE_TIME
        stop_time = DateAndTime.Timer + 5


        ' This is the limit that applies: wait_time seconds, or 25 when wait_time is 0. For
        ' example, Erase_Memory_DFD passes 15 and most command calls pass 3.
        If wait_time > 0 Then
            blink_timeout = wait_time
        Else
            blink_timeout = 25
        End If

        If cmd = "AIZ99" Then
            'not required test
        End If

        StartTime = DateAndTime.Timer

        n = 0


        ch = ""
        header = ""

        System.Windows.Forms.Application.DoEvents()


        'ALLOW A "=" RESPONSE
        '-------------------

        Do While ch <> endchar


            System.Windows.Forms.Application.DoEvents()

            Try
                ' When no event has filled the buffer but bytes are waiting in the port, the
                ' handler is called directly with e set to Nothing, so reading works whether or
                ' not DataReceived fires.
                If DataBuffer.r_freshdata = False AndAlso RS232_SerialPort.BytesToRead > 0 Then SerialPort1_DataReceived(RS232_SerialPort, Nothing)
                If DataBuffer.r_freshdata = True Then
                    ' One character is taken per pass. Read_Received clears r_freshdata when the
                    ' buffer empties, so the next pass pulls from the port again.
                    ch = DataBuffer.Read_Received()
                Else
                    ch = ""
                End If

                System.Windows.Forms.Application.DoEvents()

            Catch ex As Exception
                ' A read failure ends the loop with ERROR and clears PROCESS_STARTED, which makes
                ' Check_MEM_Addr report ERROR instead of EMPTY.
                PROCESS_STARTED = False
                ret_value = "ERROR"
                If WRITELOGS = True Then tracer.WriteLog("return: " & ret_value)
                ch = endchar
                System.Windows.Forms.Application.DoEvents()
            End Try

            ' Header mode records every character as two hex digits. The pad loop runs only when
            ' Hex gives one digit: Chr(6) gives "6", which becomes "06".
            If HEADER_INFO = True Then
                'DECODE CH INFORMATION TO C
                'UPDATE HEXSTRING
                ret_Hex2 = Hex(Asc(ch))
                length = Len(ret_Hex2)
                For IFPOS = length To 1
                    ret_Hex2 = "0" & ret_Hex2
                Next

                ' Hex 06, 07 or 13 ends the header. Within the first seven characters, the
                ' terminator's hex is kept at the end of the header; from the eighth character on,
                ' it is dropped. For example, bytes 41 42 06 give "414206".
                count = count + 1
                'Only include the first 7 character of the header
                If ret_Hex2 = "06" Or ret_Hex2 = "07" Or ret_Hex2 = "13" Then
                    If count >= 8 Then
                        ch = endchar
                        ret_Hex2 = ""
                    Else
                        ch = endchar
                    End If
                End If
                header = header & ret_Hex2
            End If

            ' Any of the three control bytes ends the wait at once, with its word as the result;
            ' every other character is collected. Empty reads go on to the timeout check.
            If ch.Length <> 0 And ch <> endchar Then
                Select Case Asc(ch)
                    Case 6 'ACK
                        ret_value = "ACK"
                        ch = endchar
                    Case 21 'NAK
                        ret_value = "NAK"
                        ch = endchar
                    Case 7 'BEL
                        ret_value = "BEL"
                        ch = endchar
                    Case Else
                        str_line = str_line & ch
                End Select
            Else
                n += 1
            End If

            ' StartTime marks when the wait began, so this limits total waiting rather than
            ' silence. For commands other than ADP, ADA, ARM and ALM the user is asked whether to
            ' cancel. Yes raises an error out of this method. No keeps waiting, and because
            ' StartTime is not reset the question comes back on the next pass until data ends the
            ' loop.
            If DateAndTime.Timer > StartTime + blink_timeout Then
                m_end_timestamp = DateAndTime.Timer
                ' For ADP and ADA, a timeout is followed by a further 5 second busy wait, after
                ' which the reply is treated as ACK.
                If cmd = "ADP" Or cmd = "ADA" Then
                    blink_timeout = 5
                    StartTime = DateAndTime.Timer
                    Do
                    Loop While DateAndTime.Timer < StartTime + blink_timeout
                    ch = endchar
                    ret_value = "ACK"

                ElseIf cmd = "ARM" Or cmd = "ALM" Then
                    ' ARM and ALM simply stop waiting, and whatever text was gathered so far
                    ' becomes the result.
                    ch = endchar
                Else
                    'SEE IF THE OPERATOR WANTS TO CONTINUE
                    If MsgBox("Communications Error with DFD, would you like to Cancel", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        'raise go back error

                        Err.Raise(-2147220503, "WriteComm", "Communication error executing " & cmd & value)

                        ret_value = "ERROR"
                        Frm_Communications.Hide()
                        ch = endchar
                        Transmit_Error_Detected = True
                        Exit Do
                    Else
                        'continue to transmit event
                    End If
                End If
            End If

        Loop


        ' Comma stripping applies only to plain text replies. If the first comma is at position 3
        ' or later, everything up to and including it is removed, so "AMF,1.23" becomes "1.23". A
        ' comma at position 1 or 2, or no comma, leaves the text whole.
        If ret_value.Length = 0 Then
            'i needs to be the first comma  position
            If WHOLE_STRING = False Then
                IFPOS = InStr(str_line, ",")
                If IFPOS > 2 Then
                    str_line = Mid(str_line, IFPOS + 1)
                    length = Len(str_line)
                    If length > 0 Then
                        str_line = Left(str_line, length)
                    Else
                        str_line = ""
                    End If
                End If

                ret_value = str_line
            Else
                ret_value = str_line
            End If
        End If

        ' In header mode the hex string replaces any other result, including an ERROR set by a
        ' read failure.
        If HEADER_INFO = True Then
            ret_value = header
        End If

        If WRITELOGS = True Then tracer.WriteLog("return: " & ret_value)

        Application.DoEvents()

        Return ret_value


    End Function
    ''' <summary>
    ''' Runs when the port reports received characters, and with e Nothing when a reader finds
    ''' DataBuffer empty while bytes wait (Mono never raises DataReceived). It appends everything
    ''' currently waiting to DataBuffer, where write_com reads it.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs) Handles RS232_SerialPort.DataReceived
        Dim m_Data As String = String.Empty

        System.Windows.Forms.Application.DoEvents()


        ' Of the port's events, only the Chars type is handled; a direct call with e set to
        ' Nothing always reads.
        If e Is Nothing OrElse e.EventType = System.IO.Ports.SerialData.Chars Then
            Dim m_bytes As Integer = RS232_SerialPort.BytesToRead()
            ' The byte count is sampled once, so bytes that arrive during the read wait for the
            ' next event or direct call.
            Dim m_buf(m_bytes - 1) As Byte
            RS232_SerialPort.Read(m_buf, 0, m_bytes)

            '--- Workaround to reject any invalid Unicode characters
            For i As Integer = 0 To m_bytes - 1
                If m_buf(i) = 186 Then
                    m_buf(i) = 176
                End If
            Next

            ' The system default code page is used. With a single-byte code page each received
            ' byte becomes one character, which is what write_com expects when it takes one
            ' character per pass.
            m_Data = System.Text.Encoding.Default.GetString(m_buf)
            '***** ERROR detected in above line, 'System.Text.Encoding.UTF8()'
            '              can give an overflow error. "System.Text.Encoding.Default"
            '               works without overflow************

            If m_Data.Length > 0 Then Call DataBuffer.NewDataReceived(m_Data)

            System.Windows.Forms.Application.DoEvents()

        End If
    End Sub

    ''' <summary>
    ''' Returns one character from DataBuffer, pulling any waiting port bytes in first, or an empty
    ''' string when nothing has arrived; it does not wait. Errors while pulling, such as a Nothing
    ''' port, are ignored.
    ''' </summary>
    Public Function Read_Data_Buffer()
        Dim rec_d As String
        rec_d = ""
        Try
            If DataBuffer.r_freshdata = False AndAlso RS232_SerialPort.BytesToRead > 0 Then SerialPort1_DataReceived(RS232_SerialPort, Nothing)
        Catch ex As Exception
        End Try
        If DataBuffer.r_freshdata = True Then
            rec_d = DataBuffer.Read_Received()
        Else
            rec_d = ""
        End If
        Read_Data_Buffer = rec_d
    End Function

    ''' <summary>
    ''' Sends cmd_sent with CR and reads whole lines with ReadLine until a line consisting only of
    ''' Chr(6) arrives, then returns the trimmed concatenation of the lines. Unlike write_com, it
    ''' reads the port directly rather than DataBuffer, opens the port if it is closed, and always
    ''' traces. A ReadLine timeout, or the overall limit of WAIT_TIME seconds (5 when it is 0), ends
    ''' in ERROR.
    ''' </summary>
    Public Function Send_Command(ByVal cmd_sent As String, Optional ByVal HEAD_INFO As Boolean = False, Optional ByVal WAIT_TIME As Integer = 0) As String

        On Error GoTo ERR_TRAP
        Dim response As String
        Dim ch As Integer
        Dim i, length As Integer
        Dim ret_Hex2 As String = ""
        Dim count As Integer = 0
        Dim header As String

        Dim max_wait_time As Integer

        'THIS STRING ONLY IS READ ON CMD THAT NEEDS SPECIAL ATTENTION ON RECEPTION ie: IT COULDN"T FIT ON 1 LINE.

        Dim final_read_str As String

        If WAIT_TIME = 0 Then
            max_wait_time = 5
        Else
            max_wait_time = WAIT_TIME
        End If

        ' CInt rounds the timer to whole seconds, so the overall limit can be off by up to half a
        ' second either way.
        Dim start_time As Integer = CInt(DateAndTime.Timer)

        If RS232_SerialPort.IsOpen = 0 Then RS232_SerialPort.Open()

        'CLEAR BUFFERS
        With RS232_SerialPort
            .DiscardInBuffer()
            .DiscardOutBuffer()
        End With
        System.Windows.Forms.Application.DoEvents()
        tracer.WriteLog("Send to DFD: " & cmd_sent & vbCr)
        RS232_SerialPort.Write(cmd_sent & vbCr)


        Do While response <> Chr(6)       'wait for ack

            response = RS232_SerialPort.ReadLine()
            If response <> "" Then  'REJECT EMPTY CHARACTERISTICS RECEIVED

                ' Asc takes only the first character of each line.
                ch = Asc(response)

                ' In header mode each line adds the hex of its first character. A 06 among the
                ' first eight lines turns the text into "=", which does not equal Chr(6), so an
                ' ACK line within the first eight does not end the loop.
                If HEAD_INFO = True Then
                    ret_Hex2 = Hex(ch)
                    length = Len(ret_Hex2)
                    For i = length To 1
                        ret_Hex2 = "0" & ret_Hex2
                    Next

                    count = count + 1
                    If ret_Hex2 = "06" AndAlso count <= 8 Then
                        response = "="
                    End If
                        header = header & ret_Hex2
                End If

            End If


            final_read_str = final_read_str & response

            If DateAndTime.Timer > start_time + max_wait_time Then
                'CLEAR BUFFERS
                With RS232_SerialPort
                    .DiscardInBuffer()
                    .DiscardOutBuffer()
                End With
                tracer.WriteLog("Send to DFD: " & vbCr)
                RS232_SerialPort.Write(vbCr)
                GoTo ERR_TRAP
            End If

        Loop

        ' Header mode drops the last two hex digits, which are the 06 of the ending line, and
        ' returns the rest. A header shorter than two digits makes Left fail, and the result is
        ' then ERROR.
        If HEAD_INFO = True Then
            length = Len(header)
            Dim header_final As String = Left(header, length - 2)
            tracer.WriteLog("return : " & Trim(final_read_str))
            Send_Command = Trim(header_final)
            Exit Function
        Else
            tracer.WriteLog("return : " & Trim(final_read_str))
            Send_Command = Trim(final_read_str)
            Exit Function
        End If


ERR_TRAP:
        Send_Command = "ERROR"
        Exit Function

    End Function

    ''' <summary>
    ''' Sends without waiting for a reply: opens the port if needed, clears both buffers, writes
    ''' cmd_sent and CR, and returns without reading. Any error jumps straight to the end.
    ''' </summary>
    Public Sub Send_Comms(ByVal cmd_sent As String)

        On Error GoTo ERR_TRAP

        Dim ch As String
        Dim i As Integer

        Dim ret_Hex2 As String = ""
        Dim count As Integer = 0


        If RS232_SerialPort.IsOpen = 0 Then RS232_SerialPort.Open()

        'CLEAR BUFFERS

        With RS232_SerialPort
            .DiscardInBuffer()
            .DiscardOutBuffer()
        End With

        'ALLOW A "=" RESPONSE
        '-------------------

        System.Windows.Forms.Application.DoEvents()
        tracer.WriteLog("Send to DFD: " & cmd_sent & vbCr)
        RS232_SerialPort.Write(cmd_sent & vbCr)

ERR_TRAP:

    End Sub

    ''' <summary>
    ''' Parses DOWNLOAD_VER.txt from the hex-files folder under the start-up path into the model and
    ''' language name tables. When the file is missing, Models.Load_Unit_Names is called instead and
    ''' the tables here are left as they are. The file is keyword driven: a SystemModel or
    ''' SystemLang line starts a block of "name";"file" lines that runs to END, and SWVersion or
    ''' KSWVersion take the following line as their value.
    ''' </summary>
    Public Sub Load_names_file()

        Dim FILE_NAME, FILE_PATH, strFILENAME As String

        Dim rec_d, exe_dir, data_input As String
        Dim n_holder1, n_holder2 As Integer
        Dim URL_ADDR As String

        Dim array_data() As String

        Dim size_array As Long
        rec_d = ""
        FILE_PATH = ""
        FILE_NAME = ""
        data_input = ""
        FILE_NAME = "DOWNLOAD_VER.txt"
        exe_dir = "\Falcon HexFiles\"

        Dim newmaxnum As Integer = (0)

        FILE_PATH = System.Windows.Forms.Application.StartupPath & exe_dir
        URL_ADDR = "http://www.vendor.example/falcon/"

        strFILENAME = FILE_PATH & FILE_NAME


        If My.Computer.FileSystem.FileExists(strFILENAME) = False Then
            Models.Load_Unit_Names()
            Exit Sub
        End If

        data_input = My.Computer.FileSystem.ReadAllText(strFILENAME)

        ' CR is removed before splitting on LF, so CRLF and LF files give the same lines.
        data_input = Replace(data_input, Chr(13), "")

        array_data = Split(data_input, Chr(10))
        size_array = Val(UBound(array_data))


        Dim X As Integer = 0
        Dim RES_X, KSWVer, res3, res4, res5, res2 As String
        Dim KRes_X As String
        ' The parsed lines are kept in DFD_Download_File(0), with FileSize as the upper index.
        With DFD_Download_File(X)
            .FileName = FILE_NAME
            .FileSize = size_array
            .FileArray = array_data
        End With

        res2 = ""
        RES_X = ""
        res3 = ""
        res4 = ""
        res5 = ""
        KSWVer = ""

        'Code to find the latest FALCON version
        For count As Long = 0 To DFD_Download_File(0).FileSize

            res2 = Trim(DFD_Download_File(0).FileArray(count))

            If res2 <> "" Then
                ' Each keyword advances count so that its value line is consumed here; the For
                ' loop's own step then moves past that line.
                If res2 = "SWVersion" Then
                    count = count + 1
                    RES_X = Trim(DFD_Download_File(0).FileArray(count))
                End If

                If res2 = "KSWVersion" Then
                    count = count + 1
                    KRes_X = Trim(DFD_Download_File(0).FileArray(count))
                End If


                If res2 = "SystemModel" Then
                    count = count + 1
                    MaxUnitNames = 0
                    res2 = Trim(DFD_Download_File(0).FileArray(count))
                    ' A block ends at END or once count passes the last line.
                    Do Until res2 = "END" Or count > DFD_Download_File(0).FileSize
                        If res2 <> "" Then
                            ' Each entry splits at its first semicolon, and all double quotes are
                            ' removed, so "Model A";"a.hex" gives the name Model A and the file
                            ' a.hex.
                            newmaxnum = (InStr(res2, ";"))
                            res3 = Left(res2, newmaxnum - 1)
                            res4 = Mid(res2, newmaxnum + 1)

                            res3 = Replace(res3, Chr(34), "")
                            res4 = Replace(res4, Chr(34), "")

                            ' ReDim Preserve grows both arrays to MaxUnitNames + 1 elements
                            ' together, keeping the earlier entries.
                            ReDim Preserve Unit_Name(MaxUnitNames)
                            ReDim Preserve Unit_FileNames(MaxUnitNames)

                            Unit_Name(MaxUnitNames) = res3
                            Unit_FileNames(MaxUnitNames) = res4
                            MaxUnitNames = MaxUnitNames + 1
                        End If
                        count = count + 1
                        res2 = Trim(DFD_Download_File(0).FileArray(count))
                    Loop
                End If

                If res2 = "SystemLang" Then
                    count = count + 1
                    MaxLangNames = 0
                    res2 = Trim(DFD_Download_File(0).FileArray(count))
                    Do Until res2 = "END" Or count > DFD_Download_File(0).FileSize
                        If res2 <> "" Then
                            newmaxnum = (InStr(res2, ";"))
                            res5 = Left(res2, newmaxnum - 1)
                            res3 = Mid(res2, newmaxnum + 1)

                            res5 = Replace(res5, Chr(34), "")
                            res3 = Replace(res3, Chr(34), "")

                            ReDim Preserve Unit_Lang(MaxLangNames)
                            ReDim Preserve Unit_Lang_FileNames(MaxLangNames)

                            Unit_Lang(MaxLangNames) = res5
                            Unit_Lang_FileNames(MaxLangNames) = res3
                            MaxLangNames = MaxLangNames + 1
                        End If
                        count = count + 1
                        res2 = Trim(DFD_Download_File(0).FileArray(count))
                    Loop
                End If

            End If

        Next count

        ' Turns the counts into highest indexes for the 0 To Max loops; for example, two model
        ' lines give MaxUnitNames 1.
        MaxUnitNames = MaxUnitNames - 1
        MaxLangNames = MaxLangNames - 1

    End Sub
    ''' <summary>
    ''' Replaces the items with Unit_Lang(0) to Unit_Lang(MaxLangNames) in file order, so an item's
    ''' position matches its index; always returns 0.
    ''' </summary>
    Public Function Populate_ComboBox_Language(ByVal c_box As ComboBox) As Integer

        Dim count As Integer

        c_box.Items.Clear()


        For count = 0 To MaxLangNames
            c_box.Items.Add(Unit_Lang(count))
        Next count

        Return (0)

    End Function

    ''' <summary>
    ''' Same as the language version, using Unit_Name and MaxUnitNames.
    ''' </summary>
    Public Function Populate_ComboBox_Software(ByVal c_box As ComboBox) As Integer

        Dim count As Integer

        c_box.Items.Clear()

        For count = 0 To MaxUnitNames
            c_box.Items.Add(Unit_Name(count))
        Next count

        Return (0)

    End Function

    ''' <summary>
    ''' Linear search for the first exact name match; setting count to MaxUnitNames makes Next end
    ''' the loop. Returns EMPTY when no name matches, and START_PROCEDURE then passes EMPTY to
    ''' show_files, which reports the file as missing.
    ''' </summary>
    Public Function Get_Filename_Soft(ByVal strName As String) As String

        Dim count As Integer


        Get_Filename_Soft = "EMPTY"

        For count = 0 To MaxUnitNames
            If Unit_Name(count) = strName Then
                Get_Filename_Soft = Unit_FileNames(count)
                count = MaxUnitNames
            End If
        Next count
    End Function
    ''' <summary>
    ''' Same search over Unit_Lang. START_PROCEDURE skips loading a slot whose lookup returns EMPTY,
    ''' and looking up the EMPTY slot marker itself returns EMPTY unless a language is actually
    ''' named EMPTY.
    ''' </summary>
    Public Function Get_Filename_Lang(ByVal strName As String) As String

        Dim count As Integer


        Get_Filename_Lang = "EMPTY"

        For count = 0 To MaxLangNames
            If Unit_Lang(count) = strName Then
                Get_Filename_Lang = Unit_Lang_FileNames(count)
                count = MaxLangNames
            End If
        Next count

    End Function

#End Region
    ''' <summary>
    ''' Identifies the connected unit and rebuilds Ref_Info_DFD. Returns the first index from 1
    ''' whose Models name appears in the AMD reply, or 0 when no name matches. It also returns 0,
    ''' with an error message, when ARM reports ERROR or any step throws, for example when the AMD
    ''' reply has fewer than three words. Each call talks to the unit again, so
    ''' IsSupportedDFDVersion's call repeats the ARM, AMD and AMF exchange.
    ''' </summary>
    Public Function Get_Unit_Model() As Integer

        On Error GoTo ERR_TRAP

        Dim ret_value As String
        Dim Model As String = ""

        Dim strFirmWare, res As String
        Dim strSerialNum As String = ""
        Dim count As Integer
        Dim strv, i As Integer

        Dim strBOARDS As String = ""

        Dim Slot1, Slot2, Slot3, Slot4, Slot5, Slot6 As String

        Dim tmpString() As String

        Ref_Info_DFD.Modeltype = 0

        Initialise_Ref_Info_DFD()
        'IF COMM IS CONNECTED THEN

        res = write_com("ARM", "", False, False, 3)

        If InStr(res, "ERROR") <> 0 Then
            'Path 38
            GoTo ERR_TRAP

        End If

        If InStr(res, "NACK") <> 0 Then
            res = write_com("ARM", "", False, False, 3)
        End If

        ' InStr returns positions, and Or on two integers is non-zero when either text is present,
        ' so any reply containing ACK or BEL continues. A reply containing NACK also contains ACK
        ' and passes too.
        If InStr(res, "ACK") Or InStr(res, "BEL") Then


            System.Threading.Thread.Sleep(100)
            Dim Temp As String = write_com("AMD", "", False, False, 3)
            tmpString = Split(Temp, " ")

            strBOARDS = Temp
            ' The serial number is the third space-separated word of the AMD reply.
            SerialNumber = tmpString(2)

            strFirmWare = write_com("AMF", "", False, False, 3)
            SoftwareVersion = strFirmWare

            If InStr(strBOARDS, "ERROR") <> 0 Then
                ' Path 34
                GoTo ERR_TRAP
            End If

            If InStr(res, "ERROR") <> 0 Then
                ' Path 35
                GoTo ERR_TRAP
            End If


            ' Index 0 is never tested, the loop stops at Get_MaxUnitNames() - 1, and the first
            ' matching name wins.
            For strv = 1 To Models.Get_MaxUnitNames() - 1
                If InStr(strBOARDS, Models.Get_ModelName(strv)) <> 0 Then
                    Get_Unit_Model = strv
                    Exit For
                Else

                End If
            Next strv

            Dim Temp_Model As String = ""
            ' GetModelDetails sends ARM, AMD and AMF again and splits the model and serial out of
            ' the reply. The Ref_Info_DFD fields are filled only when it finds a known model name.
            If GetModelDetails(Model, strSerialNum, strFirmWare) Then
                Ref_Info_DFD.model = Model
                Ref_Info_DFD.serial_number = strSerialNum
                Ref_Info_DFD.softwareVers = strFirmWare
                Dim modeltemp As UnitDetails = Get_UnitDetails(Model)

                Ref_Info_DFD.Modeltype = modeltemp.ModelType

                ' For model types 2 and up, the licences are read and the type is replaced by
                ' GetSpecificKestrelVersion's result, which is computed from the firmware text and
                ' the B-scan licence flag.
                If Ref_Info_DFD.Modeltype >= 2 Then
                    Check_Kestrel_Licences() 'Get the required licences
                    Ref_Info_DFD.Modeltype = GetSpecificKestrelVersion(Ref_Info_DFD.softwareVers, Ref_Info_DFD.BScan_Enabled)
                End If
            End If

        End If

        Exit Function

ERR_TRAP:

        Get_Unit_Model = 0
        MsgBox(My.Resources.RS_CommError)

    End Function

    ''' <summary>
    ''' Compares the unit's version with the minimum for its model and major version, after
    ''' Extract_SoftwareVersion and removal of the dots. Both values are Strings, so the comparison
    ''' runs character by character: "1.05" against a minimum of "1.02" compares "105" with "102"
    ''' and passes.
    ''' </summary>
    Public Function IsSupportedDFDVersion() As Boolean

        Dim DFDMinSW As String = ""
        Dim DFDSWVer As String = ""
        Dim strSWFull() As String

        DFDSWVer = Extract_SoftwareVersion(Ref_Info_DFD.softwareVers)
        strSWFull = Split(DFDSWVer, ".")
        DFDSWVer = DFDSWVer.Replace(".", "")

        DFDMinSW = Models.Get_ModelSupportedVersion(Get_Unit_Model, Val(strSWFull(0)))
        DFDMinSW = Extract_SoftwareVersion(DFDMinSW)
        DFDMinSW = DFDMinSW.Replace(".", "")


        'The FINAL 2 digit number means the DFD released version
        'CHECK FOR SO THE FIRST 2 digits
        If DFDMinSW <= DFDSWVer Then
            'All is good
            Return True
        Else
            'Not supported Please upgrade
            Return False
        End If

    End Function


    ''' <summary>
    ''' Reads the serial with the fixed record :000000F20E, whose last two digits are the GetCHKSUM
    ''' of the rest (F2 = 242, and 256 - 242 = 14 = 0E). Characters outside 32 to 126 are dropped,
    ''' an empty result becomes NO SERIAL NUMBER, and a reply containing ERROR is returned
    ''' unchanged.
    ''' </summary>
    Public Function DFDserial() As String


        Const ReadSnString As String = ":000000F20E"
        Dim ReadSn As String = ""
        'String to Stored final Value
        Dim DestString As String = ""
        Dim tmpString As String
        Dim n As Integer
        Dim DChar As Char

        Dim ser_length, Valid_Chars As Integer


        'false=write , true =read , false=no hex to ascii , true =auto ack
        ReadSn = write_com(ReadSnString, , True)

        If InStr(ReadSn, "ERROR") <> 0 Then
            Return ReadSn
        End If

        'String passed in is the serial number
        tmpString = ReadSn
        Valid_Chars = Len(tmpString)

        DestString = ""

        For n = 1 To Valid_Chars
            DChar = Mid(tmpString, n, 1)
            If Asc(DChar) >= 32 And Asc(DChar) <= 126 Then
                DestString = DestString & DChar
            End If
        Next


        ser_length = Len(DestString)

        If ser_length = 0 Then
            DestString = "NO SERIAL NUMBER"
        End If


        DFDserial = DestString 'Left Justify the string
    End Function
    ''' <summary>
    ''' Reads which language occupies the flash block at ADDR. It sends the address record :02000002
    ''' + ADDR, then the header request :020000F30008, each with its checksum, and decodes the slot
    ''' field of the returned header hex. For example, ADDR 8000 gives :020000028000 followed by
    ''' checksum 7C (02+02+80 = 84, and 100 - 84 = 7C). Returns a language name; EMPTY for an all-F
    ''' or unreadable header while PROCESS_STARTED is True; or ERROR.
    ''' </summary>
    Public Function Check_MEM_Addr(ByVal ADDR As String) As String


        On Error GoTo ERR_TRAP

        Dim CMDH As String
        Dim CMDLINE As String
        Dim len_ini As Integer
        Dim str_Dest_String As String

        'This will scan a spceific flash memory address in the DFD

        CMDH = ":02000002" & ADDR

        CMDLINE = CMDH & GetCHKSUM(CMDH)

        str_Dest_String = write_com(CMDLINE, "", True, False)
        If str_Dest_String = "ERROR" Then
            'DO NOTHING TO LATER SCAN LANGUAGES
            GoTo ERR_TRAP
        End If

        CMDH = ":020000F30008"
        CMDLINE = CMDH & GetCHKSUM(CMDH)

        str_Dest_String = Send_Command(CMDLINE, True, 3)

        'THIS GETS THE CHECKSUM CHARACTER
        len_ini = InStr(str_Dest_String, "FFFFFFFFFFFFFFFF")
        If str_Dest_String = "FFFFFFFFFFFFFFFF" Then GoTo ERR_TRAP
        If len_ini <= 0 Then

            Dim count As Integer

            count = Len(str_Dest_String)

            ' A header longer than 16 digits loses its first two, leaving the 16 digits that
            ' Header_Info_Read splits into four byte-swapped fields.
            If count > 16 Then str_Dest_String = Mid(str_Dest_String, 3)
            'add ">2" to get rid of ":04"
            Dim FW_Code As String = Header_Info_Read(str_Dest_String, 0)
            Dim Board_Code As String = Header_Info_Read(str_Dest_String, 1)
            Dim Language_Code As String = Header_Info_Read(str_Dest_String, 2)
            Dim Slot_Code As String = Header_Info_Read(str_Dest_String, 3)

            Check_MEM_Addr = Slot_Code
            Exit Function
        End If

ERR_TRAP:
        ' The all-F case shares this block, so EMPTY versus ERROR depends only on the address
        ' write's result and on PROCESS_STARTED.
        If str_Dest_String = "ERROR" Or PROCESS_STARTED = False Then
            Check_MEM_Addr = "ERROR"
        Else
            Check_MEM_Addr = "EMPTY"
        End If

    End Function
    Public Function update_new_headers(ByVal ModArray As Integer, _
                                       ByVal ArrayLength As Long, _
                                       ByVal strHex1 As String, _
                                       ByVal strHex2 As String, _
                                       ByVal strHex3 As String) As String

        On Error GoTo ERR_TRAP

        Dim X As Long
        Dim str_id As String
        Dim pos_n As Long

        DFD_File(ModArray).FileArray(0) = strHex1

        'NEED TO FIND ADDITIONAL ":0200000280" lines and replace to the one just above
        'THIS IS THE NEED FOR LANGUAGES


        For X = 2 To ArrayLength

            str_id = DFD_File(ModArray).FileArray(X)
            pos_n = InStr(str_id, ":02000002")
            If pos_n > 0 Then
                DFD_File(ModArray).FileArray(X) = strHex3
            End If
        Next X

        update_new_headers = ("SUCCESS")
        Exit Function

ERR_TRAP:
        update_new_headers = ("ERROR")

    End Function

    Public Function modify_array_headers(ByVal nMEM_ADDRESS As String, _
                                         ByVal ModArray As Integer, _
                                         ByVal ArrayLength As Long)
        Dim mem_firstvalue As String : Dim mem_secondvalue As String
        Dim mem_length As Long
        Dim mem_size As Long
        Dim mem_diff As Long
        Dim mem_add As Long
        Dim mem_next_headerstring As String
        Dim mem_next_size As String
        Dim strHex1 As String
        'CHECK THE FIRST DOWNLOAD FILE @ 80000
        'BY CHECKING THE RESERVED BYTE ADDRESS LOCATION

        Dim FirstArray_string As String
        FirstArray_string = DFD_File(ModArray).FileArray(0)

        ' Characters 10 to 13 of a :02000002 record are its address, for example 8000 in
        ' :0200000280007A. The rebuilt line keeps the first nine characters, so with C000 it reads
        ' :02000002C000 followed by checksum 3C (02+02+C0 = C4, and 100 - C4 = 3C).
        mem_firstvalue = Left(Mid(FirstArray_string, 10), 4)


        'only change if the address is different to what is required
        If mem_firstvalue <> nMEM_ADDRESS Then
            'first case change the very first hex line to be the new memory address
            'Example      :0200000280007A   would become   :02000002C0007A
            'this is the top line header 'for the Language recored
            'this first line has read Bytes

            'first 9 bytes of data, but leaving 1 byte out, then adding the new 4 bytes
            'thus the -1.

            strHex1 = Left(FirstArray_string, 9) & nMEM_ADDRESS
            'calculate data then check sum to rebuild string
            strHex1 = strHex1 & GetCHKSUM(strHex1)
            'this it will fall into the bootloader so checksum  will  be ok thus all 8000 or A000 etc



            'the second header will have size to swap, to accommodate the size change from 24k to 56k as per the langauges
            'example       :0300000202980029  will become     :03000002C7BD000E
            'THIS PART OF THE LOOP : only one language group in directory

            FirstArray_string = DFD_File(ModArray).FileArray(1)
            'Find the diff between size options 8000 < option <Start address of next language"
            'ie change 02980029 to c7be000e " the size before and after the change + Location address
            mem_secondvalue = Left(Mid(FirstArray_string, 13 + 1), 4)
            mem_secondvalue = Switch_Bytes(mem_secondvalue)

            ' CLng of an "&H" string parses hex, so 8000 is 32768 here and the result is the
            ' distance above address 8000; a value below 8000 gives a negative size.
            mem_size = CLng("&H" & mem_secondvalue) - CLng("&H" & "8000")

            'join 0280 as 8000
            'this will give the difference to the next start address, thus will give the length difference
            'the old length difference is the new start address
            'Only works if they next begins after then end of the startup code, so need to think
            mem_add = "&H" & nMEM_ADDRESS
            ' Example: a swapped value of A000 gives a size of 2000, and with target C000 the next
            ' address becomes E000.
            mem_diff = mem_add + mem_size

            mem_next_size = Hex(mem_diff)
            Dim count As Integer
            ' Pads to four digits, so "800" becomes "0800"; longer values are left as they are.
            For count = Len(mem_next_size) To 4 - 1
                mem_next_size = "0" & mem_next_size
            Next count

            Dim strHex2 As String = Left(FirstArray_string, 13) & Switch_Bytes(mem_next_size) & Left(Mid(FirstArray_string, 18), 8)

            strHex2 = strHex2 & GetCHKSUM(strHex2)


            'must rewrite header lines to ensure the kestrel knows which mem address to look up the next block in

            'LAST HEADER WITH CORRECT VALUE for the next language
            'should be the second send to the Unit   - What ever the string value of :0200000280007A is

            Dim strHex3 As String = ":02000002" & mem_next_size

            strHex3 = strHex3 & GetCHKSUM(strHex3)


            update_new_headers(ModArray, ArrayLength, strHex1, strHex2, strHex3)

        End If 'got to the end
    End Function


    ''' <summary>
    ''' Checksum for a hex record: the digits after the first character are summed as bytes, and the
    ''' two's complement of the low byte is returned as two hex digits, in the same way as an Intel
    ''' HEX record checksum. Example: :02000002 gives 02+00+00+02 = 4, and -4 And FF = FC. An odd
    ''' trailing digit is ignored, and a non-hex pair makes CLng throw to the caller.
    ''' </summary>
    Public Function GetCHKSUM(ByVal hex_line As String) As String

        Dim strChkSum As String
        Dim strHex As String
        Dim Value1, Value2, total, lenght_chksum As Integer
        Dim chksum_data As String
        Dim n_fin As Integer

        ' The first character is never summed, so every line passed in must start with its colon.
        chksum_data = Mid(hex_line, 2)

        lenght_chksum = Len(chksum_data)

        Dim chars_to_read As Integer
        Dim AA As String
        Dim DEBUG_STR As String = ""

        For chars_to_read = 2 To lenght_chksum Step 2

            If chars_to_read = 18 Then
                DEBUG_STR = DEBUG_STR & vbCrLf
            End If
            AA = Left(chksum_data, 2)
            Value1 = CLng("&H" & AA)
            DEBUG_STR = DEBUG_STR & " D = " & AA & "(" & Value1 & ")"
            total = total + Value1

            chksum_data = Mid(chksum_data, 3)
        Next chars_to_read

        strChkSum = Hex(total)

        'ADDED TO GET CORRECT CHECKSUMS: FALCON TEAM EMAIL 18/06/2004
        strChkSum = Hex(total And &HFF)

        Value2 = CLng("&H" & strChkSum)

        ' Negating and masking gives 256 minus the low byte of the sum, or 0 when that byte is 0.
        ' Hex drops leading zeros, so a single digit is padded below, giving for example "07" or
        ' "00".
        strChkSum = Hex(-Value2 And &HFF)

        n_fin = Len(strChkSum)
        If n_fin = 1 Then
            strChkSum = "0" & strChkSum
        End If

        GetCHKSUM = strChkSum


    End Function

    ''' <summary>
    ''' Splits a 16-digit header into four 4-digit fields at positions 1, 5, 9 and 13, byte-swaps
    ''' each, and returns one of them: 0 for firmware, 1 for board, 2 for language, 3 for slot name.
    ''' The slot field is translated through the table below, so 0300 swaps to 0003 and gives
    ''' German. Unknown slot codes and other INFO_NEEDED values give ERROR.
    ''' </summary>
    Public Function Header_Info_Read(ByVal MEM_STRING As String, ByVal INFO_NEEDED As Integer) As String

        On Error GoTo ERR_TRAP

        Dim FW_Code As String
        Dim Board_Code As String
        Dim Language_Code As String
        Dim Slot_Code As String
        Dim language_res As String
        FW_Code = Switch_Bytes(Left((Mid(MEM_STRING, 1)), 4))
        Board_Code = Switch_Bytes(Left((Mid(MEM_STRING, 5)), 4))
        Language_Code = Switch_Bytes(Left((Mid(MEM_STRING, 9)), 4))
        Slot_Code = Switch_Bytes(Left((Mid(MEM_STRING, 13)), 4))

        Select Case INFO_NEEDED

            Case 0
                Header_Info_Read = FW_Code
            Case 1
                Header_Info_Read = Board_Code
            Case 2
                Header_Info_Read = Language_Code
            Case 3
                language_res = Slot_Code
                Select Case language_res
                    Case "0001"
                        Slot_Code = "English"
                    Case "0002"
                        Slot_Code = "French"
                    Case "0003"
                        Slot_Code = "German"
                    Case "0004"
                        Slot_Code = "Italian"
                    Case "0005"
                        Slot_Code = "Polish"
                    Case "0006"
                        Slot_Code = "Dutch"
                    Case "0007"
                        Slot_Code = "Russian"
                    Case "0008"
                        Slot_Code = "Czech"
                    Case "0009"
                        Slot_Code = "Finnish"
                    Case "000A"
                        Slot_Code = "Hungarian"
                    Case "000B"
                        Slot_Code = "Spanish"
                    Case "000C"
                        Slot_Code = "Portuguese"
                    Case Else
                        GoTo ERR_TRAP
                End Select

                Header_Info_Read = Slot_Code

            Case Else
                GoTo ERR_TRAP

        End Select

        Exit Function

ERR_TRAP:
        Header_Info_Read = "ERROR"

    End Function
    ''' <summary>
    ''' Swaps the two bytes of a four-digit hex word: "8000" becomes "0080" and "BDC7" becomes
    ''' "C7BD". Longer input keeps only its first two and last two digits.
    ''' </summary>
    Public Function Switch_Bytes(ByVal sBytes As String) As String

        On Error GoTo ERR_TRAP

        Dim first_part, second_part As String

        first_part = Left(sBytes, 2)
        second_part = Right(sBytes, 2)

        Switch_Bytes = second_part + first_part

        Exit Function

ERR_TRAP:
        Switch_Bytes = "0000"

    End Function

    ''' <summary>
    ''' Loads a file from the hex-files folder under the start-up path into DFD_File(SelectedFile),
    ''' one line per element with CR removed. A blank name, or a missing file (after a message
    ''' naming the folder), clears that slot and returns ERROR. A final newline leaves an empty last
    ''' element, which Download_File skips because it trims lines and ignores blank ones.
    ''' </summary>
    Public Function show_files(ByVal Sent_FileName As String, ByVal SelectedFile As Integer) As String

        On Error GoTo ERR_TRAP

        Dim strFileLocation, FILE_NAME, FILE_PATH As String
        Dim FILE_DATA As String
        Dim array_data() As String
        Dim size_array As Long
        Dim FILE_SIZE As Integer
        Dim remove_space1, remove_space2 As String


        Dim n_found_file As Integer


        Dim dir1 As String

        dir1 = "\Falcon HexFiles\"
        FILE_PATH = ""
        strFileLocation = ""

        If Sent_FileName = "" Then
            GoTo ERR_TRAP
        End If
        'INCLUDE NAME PATH

        strFileLocation = System.Windows.Forms.Application.StartupPath & dir1 & Sent_FileName

        If Not My.Computer.FileSystem.FileExists(strFileLocation) Then
            MsgBox("The following file does not exist:-" + vbNewLine + vbNewLine + strFileLocation + _
                   vbNewLine + vbNewLine + "Please download to following location :-" + vbNewLine + vbNewLine + _
                    System.Windows.Forms.Application.StartupPath + dir1)
            ' Path 32
            GoTo ERR_TRAP
        End If


        FILE_DATA = My.Computer.FileSystem.ReadAllText(strFileLocation)
        FILE_DATA = Replace(FILE_DATA, Chr(13), "")
        array_data = Split(FILE_DATA, Chr(10))
        ' FileSize is the upper index, not the count: a three-line file with a final newline gives
        ' four elements and a FileSize of 3.
        size_array = Val(UBound(array_data))

        n_found_file = SelectedFile

        With DFD_File(n_found_file)
            .FileName = strFileLocation
            .FileSize = size_array
            .FileArray = array_data
        End With

        show_files = ("SUCCESS")
        Exit Function


ERR_TRAP:
        'Path 33
        With DFD_File(SelectedFile)
            .FileName = ""
            .FileSize = 0
            .FileArray = Nothing
        End With


        show_files = "ERROR"

    End Function

    ''' <summary>
    ''' Creates strFolder when it does not exist; CreateDirectory also creates any missing parent
    ''' folders. Returns ERROR only when that throws.
    ''' </summary>
    Public Function Check_Folder_Exists(ByVal strFolder As String) As String

        On Error GoTo ERR_TRAP

        'See if the relevant folder exists, then download if necessary

        If Not My.Computer.FileSystem.DirectoryExists(strFolder) Then
            My.Computer.FileSystem.CreateDirectory(strFolder)
        End If

        Check_Folder_Exists = ("SUCCESS")
        Exit Function

ERR_TRAP:
        Check_Folder_Exists = ("ERROR")

    End Function

    ''' <summary>
    ''' Sends the sector erase record :010000F4, followed by the sector number and its checksum. For
    ''' example, sector 04 gives :010000F40407 (01+F4+04 = F9, and 100 - F9 = 07). Returns 0 only
    ''' when write_com returns ERROR, and 1 otherwise.
    ''' </summary>
    Public Function ERASE_MEM(ByVal MEM_ADDR As String, ByVal SECTOR_No As String) As Integer

        On Error GoTo ERR_TRAP

        Dim CMDH As String
        Dim CMDLINE As String
        Dim No_secotors As String
        Dim check_value As Integer

        Dim str_Dest_String As String

        CMDH = ":010000F4"

        ' :01010203 ‘address-high; address low ; number of sectors

        CMDLINE = CMDH & SECTOR_No & GetCHKSUM(CMDH & SECTOR_No)

        str_Dest_String = write_com(CMDLINE, , True)
        If str_Dest_String = "ERROR" Then GoTo ERR_TRAP

        ERASE_MEM = 1
        Exit Function

ERR_TRAP:
        ERASE_MEM = 0
        Exit Function

    End Function
    ''' <summary>
    ''' Writes the language file in DFD_File(lang_file) to the flash block tmpAddr: its headers are
    ''' relocated with modify_array_headers, and its lines are sent with Download_File. lang_file
    ''' runs from 1 to 6 and matches LANGUAGE_STORED(lang_file - 1). A slot whose FileSize is 0
    ''' falls into the error block and returns NO FILE, which START_PROCEDURE does not treat as a
    ''' failure. LABEL_USE is written to throughout.
    ''' </summary>
    Public Function Download_Language(Optional ByVal lang_file As Integer = 0, Optional ByVal tmpAddr As String = "", _
                                    Optional ByVal thr_background As Object = Nothing, _
                                    Optional ByVal LABEL_USE As Label = Nothing) As String

        On Error GoTo ERR_TRAP

        Dim result As Integer
        Dim download_result As String
        Dim BLANK_DOWNLOAD As Boolean = False
        Dim strFile_length, n_ctr As Long
        Dim res_int As Boolean
        Dim display_message As String
        Dim LAN_MEM_ADDR As String

        'MEM ALREADY CLEARED
        'CHECK SO IF THE MEMORY LOCATION IS EMPTY - THAT IS CLEARED

        LAN_MEM_ADDR = Check_MEM_Addr(tmpAddr)
        If LAN_MEM_ADDR = "EMPTY" Then
            If LANGUAGE_STORED(lang_file - 1) <> "EMPTY" Then
                'GRAB THE LAGUAGE FROM THE DFD BUT USE THE CURRENT SLOT
                'SO IF THE USER HAS A RELOACTABLE FILE IN A DIFFERENT MEMORY SLOT
                'THEN IT WILL STILL WORK
                LAN_MEM_ADDR = LANGUAGE_STORED(lang_file - 1)
            End If
        End If


        'STEP 1 - MODIFY THE HEADER CODE
        strFile_length = DFD_File(lang_file).FileSize

        If (strFile_length = 0) Then
            BLANK_DOWNLOAD = True

        Else
            BLANK_DOWNLOAD = False

            modify_array_headers(tmpAddr, lang_file, strFile_length)

            n_ctr = 0
            res_int = True

            display_message = "Downloading Language into DFD"
            blDownloadCancel = False
            LABEL_USE.Text = display_message
            download_result = Download_File(lang_file, , LABEL_USE)

            If res_int = True Then
                display_message = "DOWNLOAD SUCCESSFULL." + vbNewLine + vbNewLine + _
                                    "MEMORY LOCATION : " & tmpAddr & vbNewLine + vbNewLine + _
                                    "FILE DOWNLOADED : " & lang_file

            Else
                display_message = "DOWNLOAD FAILED."

                Select Case tmpAddr
                    Case "8000"
                        result = ERASE_MEM(tmpAddr, "04")
                    Case "A000"
                        result = ERASE_MEM(tmpAddr, "05")
                    Case "C000"
                        result = ERASE_MEM(tmpAddr, "06")
                    Case "E000"
                        result = ERASE_MEM(tmpAddr, "07")
                    Case "0000"
                        result = ERASE_MEM(tmpAddr, "00")
                    Case "2000"
                        result = ERASE_MEM(tmpAddr, "01")
                End Select

                If result <> 1 Then
                    display_message = "Erase Segment failed!"
                    LABEL_USE.Text = display_message
                End If

            End If

            Return ("SUCCESS")

        End If


ERR_TRAP:
        display_message = "DOWNLOAD FAILED." + vbNewLine + vbNewLine + _
            "MEMORY LOCATION : " & tmpAddr
        LABEL_USE.Text = display_message

        If BLANK_DOWNLOAD = True Then
            Return ("NO FILE")
        Else
            Return ("ERROR")
        End If

    End Function
    ''' <summary>
    ''' Sends the file in DFD_File(lang_file) through Download_File and returns its SUCCESS or
    ''' ERROR. When the slot's file name is empty or N/A, a message is shown and control runs on
    ''' into the error block, which reports DOWNLOAD FAILED through thr_background and returns
    ''' ERROR.
    ''' </summary>
    Public Function Download_Software(Optional ByVal lang_file As Integer = 0, _
                                    Optional ByVal thr_background As Object = Nothing, _
                                    Optional ByVal LABEL_USE As Label = Nothing) As String

        On Error GoTo ERR_TRAP

        Dim strFile_length As Long
        Dim n_ctr As Long
        Dim res_int As Boolean
        Dim result As String

        Dim display_message As String

        strFile_length = DFD_File(lang_file).FileSize

        If (DFD_File(lang_file).FileName = "") _
            Or (DFD_File(lang_file).FileName = "N/A") Then
            MsgBox("Select a file to download.")

        Else
            n_ctr = 0
            res_int = True

            display_message = "Downloading software into DFD"
            blDownloadCancel = False
            result = Download_File(lang_file, , LABEL_USE)

            Return (result)

        End If

ERR_TRAP:
        display_message = "DOWNLOAD FAILED."

        thr_background.ReportProgress(0, display_message)

        Return ("ERROR")

    End Function

    ''' <summary>
    ''' Sends each non-blank line of DFD_File(SELECTED_FILE) with write_com, updating LABEL_USE and
    ''' the progress bar, so LABEL_USE must not be Nothing. A line answered with ERROR or NACK is
    ''' resent up to nine more times; after the tenth failure n_ctr jumps to FileSize so the loop
    ''' ends. Any line that needed a resend makes the whole result ERROR.
    ''' </summary>
    Public Function Download_File(ByVal SELECTED_FILE As Integer, Optional ByVal thr_background As Object = Nothing, Optional ByVal LABEL_USE As Label = Nothing) As String

        Dim SUCCESS As Boolean
        Dim display_message, final_result As String
        Dim percent_complete As Double
        Dim attempts As Integer
        Dim DebugString As String
        display_message = ""
        SUCCESS = True
        Dim n_ctr As Long
        Dim memory_holder As Long

        With LABEL_USE
            .Text = ""
            .Refresh()
        End With

        display_message = "STARTING DOWNLOAD"
        With LABEL_USE
            .Text = display_message
            .Refresh()
        End With

        'NOTE: this variable is the actually byte address so thus this gets converted to 16bit in the write_com
        For n_ctr = 0 To DFD_File(SELECTED_FILE).FileSize
            attempts = 1

            percent_complete = (100 / DFD_File(SELECTED_FILE).FileSize) * n_ctr
            display_message = Format(percent_complete, "0.0") & " %"
            Frm_Communications.Pbar_Download.Value = percent_complete
            With LABEL_USE
                .Text = display_message
                .Refresh()
            End With

            DebugString = Trim(DFD_File(SELECTED_FILE).FileArray(n_ctr))
            If DebugString <> "" Then
                display_message = write_com(Trim(DFD_File(SELECTED_FILE).FileArray(n_ctr)), , True)

                If display_message = "ERROR" Or display_message = "NACK" Then

                    SUCCESS = False

                    Do While (display_message = "ERROR" Or display_message = "NACK") And attempts <= 9
                        Dim dig As String

                        dig = "Downloading Language into DFD" & vbNewLine + vbNewLine + _
                        "LINE : " & memory_holder & vbNewLine + vbNewLine + _
                            "ATTEMPTS : " & attempts

                        With LABEL_USE
                            .Text = dig
                            .Refresh()
                        End With
                        DebugString = Trim(DFD_File(SELECTED_FILE).FileArray(n_ctr))
                        display_message = write_com(Trim(DFD_File(SELECTED_FILE).FileArray(n_ctr)), , True)
                        If InStr(display_message, "ERROR") <> 0 Or InStr(display_message, "NACK") <> 0 Then
                            SUCCESS = False
                        End If
                        attempts = attempts + 1
                        If attempts >= 10 Then
                            n_ctr = DFD_File(SELECTED_FILE).FileSize
                            SUCCESS = False
                        End If


                    Loop

                End If

                memory_holder = n_ctr + 1

            End If
        Next n_ctr

        If SUCCESS = True Then
            final_result = "SUCCESS"
            display_message = "Downloading Software Complete"
        Else
            final_result = "ERROR"
            display_message = "Downloading Software Error"
        End If

        With LABEL_USE
            .Text = display_message
            .Refresh()
        End With

        Return (final_result)

    End Function

    ''' <summary>
    ''' Writes New_Serial_Number into the unit's 12-byte serial field. Printable characters (32 to
    ''' 126) are kept, then padded with spaces or cut to 12. They are sent as two hex digits each in
    ''' a :0C000200 record, after the :020000027FFF7E address record. Empty input, exactly 16
    ''' printable characters, or NO SERIAL NU returns ERROR. Returns SUCCESS only when the data
    ''' record is answered with ACK; LABEL_USE must not be Nothing.
    ''' </summary>
    Public Function Assign_Serial_Number(ByVal New_Serial_Number As String, Optional ByVal LABEL_USE As Label = Nothing)

        Dim i, n_dx, c As Integer
        Dim str_akn, tstr, strHex, strHexF As String
        Dim serial_pass_str As String
        Dim pass_ret_str As Integer
        Dim page_max As Integer
        Dim RET_STR As String
        Dim strSerial As String

        tstr = New_Serial_Number
        n_dx = Len(tstr)
        strSerial = ""


        For i = 1 To n_dx
            str_akn = Mid(tstr, i, 1)
            c = Asc(str_akn)
            'ACCEPTANCE CRITIERIA
            If c >= 32 And c <= 126 Then
                strSerial = strSerial & str_akn
            End If
        Next

        pass_ret_str = Len(strSerial)

        If pass_ret_str = 0 Or pass_ret_str = 16 Or strSerial = "NO SERIAL NU" Then

            ' Path 31
            Return ("ERROR")

        End If

        'there are 12 memory locations
        'len_diff is the length diffrence howmany spaces are needed to add
        'the end to the total of 12

        page_max = 12 - Len(strSerial)

        ' The loop runs page_max + 1 times, so "AB123" gets 8 spaces and becomes 13 characters
        ' long; only the first 12 are sent. A serial longer than 12 gets no spaces and is cut.
        For i = 0 To page_max
            strSerial = strSerial & " "
        Next i


        pass_ret_str = Len(strSerial)

        strHexF = ""
        For i = 1 To 12

            str_akn = Mid(strSerial, i, 1)
            c = Asc(str_akn)
            ' Every kept character lies between hex 20 and 7E, so each gives exactly two digits,
            ' and the record carries 24 digits to match its 0C length.
            strHexF = strHexF & Hex(c)

        Next i
        'FIRST LINE IS THE UNIT TO SERIALISE
        strHex = ":020000027FFF7E"

        'IF YOU HAVEN'T DONE THIS THEN THING WILL GO VERY WRONG
        serial_pass_str = write_com(strHex, , True, , 3)

        LABEL_USE.Text = "ASSIGNING NEW SERIAL NUMBER" & vbNewLine & strSerial


        ' 0E 0000 02 8000 389B    THIS IS THE CCRC
        'begin serialiseation  ::::
        'this is the address for Serial Number
        '             Ref action in the Phantom Document
        '    0002 is the code I think for whether it is Software or language

        strHex = GetCHKSUM(":0C000200" & strHexF)
        serial_pass_str = ":0C000200" & strHexF & strHex


        serial_pass_str = write_com(serial_pass_str, , True, , 3)

        If serial_pass_str = "ACK" Then
            LABEL_USE.Text = "SERIAL NUMBER ASSIGNED"
            Return "SUCCESS"
        Else
            LABEL_USE.Text = "FAILED TO ASSIGN SERIAL NUMBER"
            Return "ERROR"
        End If

    End Function

    ''' <summary>
    ''' Sends the run record :000000F10F (checksum 0F = 100 - F1) with a 3 second wait. Progress
    ''' goes to thr_background.ReportProgress when THREAD_PROCEDURE is True and to LABEL_USE
    ''' otherwise, so whichever is used must be supplied. Returns SUCCESS only on ACK.
    ''' </summary>
    Public Function Start_DFD(Optional ByVal thr_background As Object = Nothing, _
                        Optional ByVal THREAD_PROCEDURE As Boolean = False, _
                        Optional ByVal LABEL_USE As Label = Nothing) As String


        Dim ini_message As String = "TRYING TO START DFD"
        Dim start_run_str As String
        Dim final_out As String
        Dim run_strHex As String


        If THREAD_PROCEDURE = True Then
            thr_background.ReportProgress(0, ini_message)
        Else
            LABEL_USE.Text = ini_message
        End If

        run_strHex = ":000000F10F"

        start_run_str = write_com(run_strHex, , True, , 3)

        If start_run_str = "ACK" Then
            ini_message = "DFD STARTED"
            final_out = "SUCCESS"
        Else
            ini_message = "CANNOT START DFD"
            final_out = "ERROR"
        End If

        If THREAD_PROCEDURE = True Then
            thr_background.ReportProgress(0, ini_message)
        Else
            LABEL_USE.Text = ini_message
        End If

        Return (final_out)

    End Function

    ''' <summary>
    ''' Reads the serial into DFD_SERIAL_NUMBER, emptying it on ERROR. With THREAD_PROCEDURE set,
    ''' the serial is reported through thr_background and the method returns SUCCESS or ERROR.
    ''' Without it, the method returns the serial itself, which is empty after a failure, so
    ''' START_PROCEDURE, which calls it this way, checks DFD_SERIAL_NUMBER instead.
    ''' </summary>
    Public Function Get_Serial_Number(Optional ByVal thr_background As Object = Nothing, _
                                Optional ByVal THREAD_PROCEDURE As Boolean = False) As String


        DFD_SERIAL_NUMBER = ""
        PROCESS_STARTED = True
        DFD_SERIAL_NUMBER = DFDserial()

        If DFD_SERIAL_NUMBER <> "ERROR" Then
            Get_Serial_Number = "SUCCESS"
        Else
            DFD_SERIAL_NUMBER = ""
            Get_Serial_Number = "ERROR"
        End If

        If THREAD_PROCEDURE = True Then
            thr_background.ReportProgress(0, DFD_SERIAL_NUMBER)
            Threading.Thread.Sleep(500)
        Else
            Get_Serial_Number = DFD_SERIAL_NUMBER
        End If

    End Function

    ''' <summary>
    ''' Reads the block headers at 8000, A000, C000, E000, 0000 and 2000 into LANGUAGE_STORED(0) to
    ''' (5), the same order Download_Language uses for slots 1 to 6. The first ERROR stops the scan
    ''' and returns ERROR, leaving the later entries as an earlier scan left them. With
    ''' THREAD_PROCEDURE set, the six results are reported joined with " : ".
    ''' </summary>
    Public Function Scan_Languages(Optional ByVal thr_background As Object = Nothing, _
                                    Optional ByVal THREAD_PROCEDURE As Boolean = False, _
                                    Optional ByVal LABEL_USE As Label = Nothing) As String

        Dim display_message As String = "" 'variable to display what user should know


        Dim count As Integer
        Dim res As String
        'CLEAR LANGUAGES STORED

        res = Check_MEM_Addr("8000")
        If res = "ERROR" Then
            ' NOT SOFTWARE MODE
            GoTo ERR_TRAP
        End If
        LANGUAGE_STORED(0) = res
        res = Check_MEM_Addr("A000")
        If res = "ERROR" Then GoTo ERR_TRAP
        LANGUAGE_STORED(1) = res
        res = Check_MEM_Addr("C000")
        If res = "ERROR" Then GoTo ERR_TRAP
        LANGUAGE_STORED(2) = res
        res = Check_MEM_Addr("E000")
        If res = "ERROR" Then GoTo ERR_TRAP
        LANGUAGE_STORED(3) = res
        res = Check_MEM_Addr("0000")
        If res = "ERROR" Then GoTo ERR_TRAP
        LANGUAGE_STORED(4) = res
        res = Check_MEM_Addr("2000")
        If res = "ERROR" Then GoTo ERR_TRAP
        LANGUAGE_STORED(5) = res

        For count = 0 To 5
            display_message = display_message & LANGUAGE_STORED(count) & " : "
        Next count

        If THREAD_PROCEDURE = True Then
            thr_background.ReportProgress(0, display_message)
            Threading.Thread.Sleep(500)
        End If

        Return ("SUCCESS")


ERR_TRAP:

        Return ("ERROR")


    End Function
    ''' <summary>
    ''' Erases the whole memory with :000000F010, allowing 15 seconds for the reply. Returns ACK on
    ''' success, not SUCCESS, and ERROR otherwise; the callers here test only for ERROR.
    ''' </summary>
    Public Function Erase_Memory_DFD(Optional ByVal thr_background As Object = Nothing, _
                                Optional ByVal THREAD_PROCEDURE As Boolean = False, _
                                Optional ByVal LABEL_USE As Label = Nothing) As String


        Dim display_message As String
        Dim address As String
        Dim result As String
        Dim n_Length As Integer
        Dim real_value As Long

        display_message = "Erasing Memory"


        If THREAD_PROCEDURE = True Then
            thr_background.ReportProgress(0, display_message)
        Else
            LABEL_USE.Text = display_message
        End If

        'USE THIS REQUEST FOR ENTIRE MEMORY ERASE
        address = ":000000F010"

        result = write_com(address, , True, , 15)

        If result = "ACK" Then
            display_message = "Memory Erased"
        Else
            result = "ERROR"
            display_message = "ERROR!!!"
        End If

        If THREAD_PROCEDURE = True Then
            thr_background.ReportProgress(0, display_message)
            Threading.Thread.Sleep(500)
        Else
            LABEL_USE.Text = display_message
        End If

        Erase_Memory_DFD = result

    End Function

    ''' <summary>
    ''' Performs a full reflash in this order: check the model, read the serial, scan the language
    ''' blocks, load the software, USB and language files, run USB_UPDATE_PROCEDURE if requested,
    ''' erase, write the serial, download the software, download each non-empty language to its
    ''' block, write the serial again, and start the unit. Any step that reports ERROR shows one
    ''' message, and the method returns that step's result.
    ''' </summary>
    Public Function START_PROCEDURE(ByVal thr_background As Object, Optional ByVal USB_UPDATE As Boolean = False)

        Dim res As String
        Dim task_name As String = "" 'variable to display what user should know
        Dim FILE_NAME As String

        Dim dir1 As String

        dir1 = "\Falcon HexFiles\"

        'Warning Perform RED Comms , Goods for the following Actions
        ' 1. Reading the the Serial number of the Connected Falcon "Kestral Ver1"
        '   Languages Scan
        '   LoadS Files
        '   Assign Serial Number
        '   Foregrounds Files
        '   Run

        'STEP 1 - GET SERIAL NUMBER
        'First check if the model has been found and if not check if the system detected the
        'Unit model.
        If strModelName = "" Or strModelName = "UNKNOWN MODEL" Then
            ' Only UNKNOWN MODEL in Ref_Info_DFD stops the procedure here; any other value, even
            ' an empty one, is copied into strModelName.
            If Ref_Info_DFD.model = "UNKNOWN MODEL" Then
                MsgBox("DFD Model is not known!. ", MsgBoxStyle.Critical)
                res = "ERROR"
                GoTo ERR_TRAP
            Else

                strModelName = Ref_Info_DFD.model
            End If
        End If

        task_name = "TASK_1"
        DISPLAY_MESSAGE.display = True
        DISPLAY_MESSAGE.str_1 = "Acquiring Serial Number"
        res = Get_Serial_Number(thr_background)
        ' A missing serial falls back to the one read at connection time; only NO SERIAL NUMBER
        ' there stops the procedure.
        If DFD_SERIAL_NUMBER = "NO SERIAL NUMBER" Or DFD_SERIAL_NUMBER = "" Then
            If Ref_Info_DFD.serial_number = "NO SERIAL NUMBER" Then
                MsgBox("DFD Serial Number is not known!. ", MsgBoxStyle.Critical)
                res = "ERROR"
            Else
                DFD_SERIAL_NUMBER = Ref_Info_DFD.serial_number
            End If
        End If
        If res = "ERROR" Then GoTo ERR_TRAP

        'STEP 2 - SCAN CURRENT LANGUAGES

        task_name = "TASK_2"
        DISPLAY_MESSAGE.display = True
        DISPLAY_MESSAGE.str_1 = "Scanning Current Languages"
        res = Scan_Languages(thr_background, True)
        If res = "ERROR" Then GoTo ERR_TRAP

        'STEP 3 - PREPARE LOADS

        task_name = "TASK_3"
        DISPLAY_MESSAGE.display = True
        DISPLAY_MESSAGE.str_1 = "Retrieving Download Files"

        FILE_NAME = Get_Filename_Soft(strModelName)

        res = show_files(FILE_NAME, 0)
        If res = "ERROR" Then
            ' Path 39
            GoTo ERR_TRAP
        Else
            If USB_UPDATE Then
                FILE_NAME = "usbload.hex"
                res = show_files(FILE_NAME, 7)
                If res = "ERROR" Then
                    ' Path 40
                    GoTo ERR_TRAP
                End If
                FILE_NAME = "Falconusbhost.hex"
                res = show_files(FILE_NAME, 8)
                If res = "ERROR" Then
                    ' Path 41
                    GoTo ERR_TRAP
                End If
            End If

            ' A block that scanned EMPTY takes the name held in the matching Ref_Info_DFD slot
            ' field, unless that field is EMPTY. Initialise_Ref_Info_DFD sets these fields to
            ' empty strings.
            If LANGUAGE_STORED(0) = "EMPTY" Then
                If Ref_Info_DFD.slot1 <> "EMPTY" Then
                    LANGUAGE_STORED(0) = Ref_Info_DFD.slot1
                End If
            End If

            ' Language files go to DFD_File(1) to (6) in slot order. A missing file leaves that
            ' slot cleared, and the procedure carries on.
            FILE_NAME = Get_Filename_Lang(LANGUAGE_STORED(0))
            If FILE_NAME <> "EMPTY" Then
                show_files(FILE_NAME, 1)
            End If

            If LANGUAGE_STORED(1) = "EMPTY" Then
                If Ref_Info_DFD.slot2 <> "EMPTY" Then
                    LANGUAGE_STORED(1) = Ref_Info_DFD.slot2
                End If
            End If
            FILE_NAME = Get_Filename_Lang(LANGUAGE_STORED(1))
            If FILE_NAME <> "EMPTY" Then
                show_files(FILE_NAME, 2)
            End If

            If LANGUAGE_STORED(2) = "EMPTY" Then
                If Ref_Info_DFD.slot3 <> "EMPTY" Then
                    LANGUAGE_STORED(2) = Ref_Info_DFD.slot3
                End If
            End If

            FILE_NAME = Get_Filename_Lang(LANGUAGE_STORED(2))
            If FILE_NAME <> "EMPTY" Then
                show_files(FILE_NAME, 3)
            End If

            If LANGUAGE_STORED(3) = "EMPTY" Then
                If Ref_Info_DFD.slot4 <> "EMPTY" Then
                    LANGUAGE_STORED(3) = Ref_Info_DFD.slot4
                End If
            End If

            FILE_NAME = Get_Filename_Lang(LANGUAGE_STORED(3))
            If FILE_NAME <> "EMPTY" Then
                show_files(FILE_NAME, 4)
            End If

            If LANGUAGE_STORED(4) = "EMPTY" Then
                If Ref_Info_DFD.slot5 <> "EMPTY" Then
                    LANGUAGE_STORED(4) = Ref_Info_DFD.slot5
                End If
            End If

            FILE_NAME = Get_Filename_Lang(LANGUAGE_STORED(4))
            If FILE_NAME <> "EMPTY" Then
                show_files(FILE_NAME, 5)
            End If

            If LANGUAGE_STORED(5) = "EMPTY" Then
                If Ref_Info_DFD.slot6 <> "EMPTY" Then
                    LANGUAGE_STORED(5) = Ref_Info_DFD.slot6
                End If
            End If
            FILE_NAME = Get_Filename_Lang(LANGUAGE_STORED(5))
            If FILE_NAME <> "EMPTY" Then
                show_files(FILE_NAME, 6)
            End If

            Threading.Thread.Sleep(500)

            ' The USB procedure erases and reloads the unit itself, with restart prompts; its
            ' result is overwritten by the erase step that follows.
            If USB_UPDATE = True Then
                res = USB_UPDATE_PROCEDURE(thr_background, True)
            End If

            task_name = "TASK_4"
            DISPLAY_MESSAGE.display = True
            DISPLAY_MESSAGE.str_1 = "Erasing Memory"
            ' Erase_Memory_DFD returns ACK on success, which passes the ERROR test.
            res = Erase_Memory_DFD(thr_background, True)
            If res = "ERROR" Then GoTo ERR_TRAP

            task_name = "TASK_5"
            DISPLAY_MESSAGE.display = True

            DISPLAY_MESSAGE.str_1 = "Assigning Serial Number : " & DFD_SERIAL_NUMBER
            res = Assign_Serial_Number(DFD_SERIAL_NUMBER)
            If res = "ERROR" Then
                ' Path 45
                GoTo ERR_TRAP
            End If

            task_name = "TASK_6"
            DISPLAY_MESSAGE.display = True
            DISPLAY_MESSAGE.str_1 = "Downloading Software for : " & strModelName
            res = Download_Software(0, thr_background)
            If res = "ERROR" Then
                ' Path 46
                GoTo ERR_TRAP
            End If



            ' Each slot that is not EMPTY is written to its block: 8000, A000, C000, E000, 0000
            ' and 2000 for slots 1 to 6, matching the scan order. A slot holding an empty string
            ' is not EMPTY and is attempted too; with no file loaded, Download_Language returns NO
            ' FILE, which does not stop the procedure.
            If LANGUAGE_STORED(0) <> "EMPTY" Then
                task_name = "TASK_7"
                DISPLAY_MESSAGE.display = True
                DISPLAY_MESSAGE.str_1 = "Downloading Language Slot 1 : " & LANGUAGE_STORED(0)
                res = Download_Language(1, "8000", thr_background)
                If res = "ERROR" Then
                    'Path 47
                    GoTo ERR_TRAP
                End If
            End If
            If LANGUAGE_STORED(1) <> "EMPTY" Then
                task_name = "TASK_8"
                DISPLAY_MESSAGE.display = True
                DISPLAY_MESSAGE.str_1 = "Downloading Language Slot 2 : " & LANGUAGE_STORED(1)
                res = Download_Language(2, "A000", thr_background)
                If res = "ERROR" Then
                    ' Path 48
                    GoTo ERR_TRAP
                End If
            End If
            If LANGUAGE_STORED(2) <> "EMPTY" Then
                task_name = "TASK_9"
                DISPLAY_MESSAGE.display = True
                DISPLAY_MESSAGE.str_1 = "Downloading Language Slot 3 : " & LANGUAGE_STORED(2)
                res = Download_Language(3, "C000", thr_background)
                If res = "ERROR" Then
                    'Path 49
                    GoTo ERR_TRAP
                End If
            End If
            If LANGUAGE_STORED(3) <> "EMPTY" Then
                task_name = "TASK_10"
                DISPLAY_MESSAGE.display = True
                DISPLAY_MESSAGE.str_1 = "Downloading Language Slot 4 : " & LANGUAGE_STORED(3)
                res = Download_Language(4, "E000", thr_background)
                If res = "ERROR" Then
                    'Path 50
                    GoTo ERR_TRAP
                End If
            End If

            If LANGUAGE_STORED(4) <> "EMPTY" Then
                task_name = "TASK_11"
                DISPLAY_MESSAGE.display = True
                DISPLAY_MESSAGE.str_1 = "Downloading Language Slot 5 : " & LANGUAGE_STORED(4)
                res = Download_Language(5, "0000", thr_background)
                If res = "ERROR" Then
                    ' Path 51
                    GoTo ERR_TRAP
                End If
            End If

            If LANGUAGE_STORED(5) <> "EMPTY" Then
                task_name = "TASK_12"
                DISPLAY_MESSAGE.display = True
                DISPLAY_MESSAGE.str_1 = "Downloading Language Slot 6 : " & LANGUAGE_STORED(5)
                res = Download_Language(6, "2000", thr_background)
                If res = "ERROR" Then
                    ' Path 52
                    GoTo ERR_TRAP
                End If
            End If

            task_name = "TASK_13"
            DISPLAY_MESSAGE.display = True
            DISPLAY_MESSAGE.str_1 = "Assigning Serial Number : " & DFD_SERIAL_NUMBER
            res = Assign_Serial_Number(DFD_SERIAL_NUMBER)
            If res = "ERROR" Then
                'Path 53
                GoTo ERR_TRAP
            End If
            task_name = "TASK_14"
            DISPLAY_MESSAGE.display = True
            DISPLAY_MESSAGE.str_1 = "Starting the set"
            res = Start_DFD(thr_background, True)
            If res = "ERROR" Then GoTo ERR_TRAP

            START_PROCEDURE = res
            Exit Function

        End If

ERR_TRAP:
        MsgBox("ERROR IN UPDATING SOFTWARE!!!!", MsgBoxStyle.Critical)
        START_PROCEDURE = res


    End Function
    ''' <summary>
    ''' Three erase passes with two downloads between them: erase, load the USB loader from
    ''' DFD_File(7), user restart, erase, load the USB host from DFD_File(8), restart with the help
    ''' key held, erase, and a final restart. Each message box blocks until the user confirms the
    ''' restart. Any ERROR ends with a failure message; success returns the last erase result, ACK.
    ''' </summary>
    Public Function USB_UPDATE_PROCEDURE(Optional ByVal thr_background As Object = Nothing, Optional ByVal THREAD_PROCEDURE As Boolean = False) As String

        On Error GoTo ERR_TRAP

        Dim res As String = "ERROR"

        DISPLAY_MESSAGE.display = True
        DISPLAY_MESSAGE.str_1 = "ERASING MEMORY"
        res = Erase_Memory_DFD(thr_background, True)
        If res = "ERROR" Then GoTo ERR_TRAP

        DISPLAY_MESSAGE.display = True
        DISPLAY_MESSAGE.str_1 = "DOWNLOADING USB LOADER"
        res = Download_Software(7, thr_background)
        If res = "ERROR" Then GoTo ERR_TRAP

        MsgBox("PLEAE RESTART THE SET AND THEN PRESS OK" & vbNewLine & vbNewLine & "* DO NOT PRESS THE HELP KEY.")

        DISPLAY_MESSAGE.display = True
        DISPLAY_MESSAGE.str_1 = "ERASING MEMORY"
        res = Erase_Memory_DFD(thr_background, True)
        If res = "ERROR" Then GoTo ERR_TRAP

        DISPLAY_MESSAGE.display = True
        DISPLAY_MESSAGE.str_1 = "DOWNLOADING FALCON USB HOST"
        res = Download_Software(8, thr_background)
        If res = "ERROR" Then GoTo ERR_TRAP

        MsgBox("PLEAE RESTART THE SET WITH HELP PRESSED AND THEN PRESS OK" & vbNewLine & vbNewLine & "* REMEMBER TO PRESS THE HELP KEY.")
        DISPLAY_MESSAGE.display = True
        DISPLAY_MESSAGE.str_1 = "ERASING MEMORY"
        res = Erase_Memory_DFD(thr_background, True)
        If res = "ERROR" Then GoTo ERR_TRAP

        MsgBox("PLEAE RESTART THE SET AND THEN PRESS OK")
        Return res

ERR_TRAP:
        MsgBox("USB UPDATE FAILED")
        Return "ERROR"

    End Function

    ''' <summary>
    ''' Reads the value on the line after the first SWVersion line of DOWNLOAD_VER.txt, converted
    ''' with StringToInt and then Val, and returns it as text. Returns N/A when the file is missing
    ''' and 0.0 when no SWVersion line is found. The local DFD_Download_File hides the module field,
    ''' so the copy parsed by Load_names_file is not disturbed.
    ''' </summary>
    Public Function Get_Current_SWVersion() As String
        Dim DFD_Download_File(1) As File_Info_DFD
        Dim FILE_NAME, FILE_PATH, strFILENAME, dir1 As String
        Dim str_line, data_input As String
        Dim array_datas() As String
        Dim size_array As Long
        'rec_d is false when no data is being submitted to a buffer
        'it is used to clear buffer/check if buffer is clear etc.

        Dim res2, res As String
        dir1 = "\Falcon HexFiles\"

        FILE_PATH = ""
        strFILENAME = ""
        FILE_NAME = "DOWNLOAD_VER.txt"

        FILE_PATH = System.Windows.Forms.Application.StartupPath & dir1
        strFILENAME = FILE_PATH & FILE_NAME

        str_line = "0.0"

        If My.Computer.FileSystem.FileExists(strFILENAME) = False Then
            str_line = "N/A"
            Return str_line
        End If

        data_input = My.Computer.FileSystem.ReadAllText(strFILENAME)

        data_input = Replace(data_input, Chr(13), "")
        array_datas = Split(data_input, Chr(10))
        size_array = Val(UBound(array_datas))


        Dim n_found_file As Integer = 1

        With DFD_Download_File(n_found_file)
            .FileName = FILE_NAME
            .FileSize = size_array
            .FileArray = array_datas
        End With

        res = ""

        For count As Long = 0 To DFD_Download_File(1).FileSize

            res = Trim(DFD_Download_File(1).FileArray(count))


            If res <> "" Then
                If res = "SWVersion" Then

                    count = count + 1
                    str_line = Trim(DFD_Download_File(1).FileArray(count))
                    str_line = Val(StringToInt(str_line))
                    ' Setting count to FileSize ends the loop after the first SWVersion.
                    count = DFD_Download_File(1).FileSize
                End If
            End If

        Next count

        Return str_line

    End Function

    ''' <summary>
    ''' Refreshes the transfer view's lists of records held in the unit: all three lists are
    ''' cleared, then filled from the unit's replies. Model type 4 and up uses AWZ and ANZ, whose
    ''' replies are parsed as separated records, and type 5 also reads the B-scans. Older types use
    ''' AWL and APL, which return comma lists of indexes. Returns SUCCESS, or ERROR when anything
    ''' throws.
    ''' </summary>
    Public Function Store_Memory(ByVal label_sent As String, Optional ByRef AlogCounter As Integer = 0, Optional ByRef PanelCount As Integer = 0) As String

        Dim m_Punch As String = ""

        On Error GoTo ERR_TRAP

        Dim i As Integer
        Dim ArrayofIndexes() As String
        Dim ret_str, ll_res, m_temp As String, IFPOS As Integer
        Dim ln_t As Integer
        Dim pln_t As String
        Dim board_t As String
        Dim display_message, ALOG_RES As String

        Dim value_assigned, ALOG_STR, res_check As String

        display_message = ""

        ll_res = ""
        ALOG_RES = ""
        res_check = ""
        value_assigned = ""

        Frm_TransferView.ReInitialise_ValidDFDALogs()   'EMPTY DOWNLOADED ALOG DATA BEFORE UPLOADING NEW INSTRUMENT DATA
        Frm_TransferView.ReInitialise_ValidDFDPanels()   'EMPTY DOWNLOADED ALOG DATA BEFORE UPLOADING NEW INSTRUMENT DATA
        Frm_TransferView.ReInitialise_ValidBscans()   'EMPTY DOWNLOADED ALOG DATA BEFORE UPLOADING NEW INSTRUMENT DATA


        If Ref_Info_DFD.Modeltype >= 4 Then
            Process_Advanced_AlogList(write_com("AWZ", , False, False, 0, True))
            Process_Advanced_PanelList(write_com("ANZ", , False, False, 0, True))
            If Ref_Info_DFD.Modeltype = 5 Then
                Process_Advanced_BScanList(Get_Valid_BScan_Index(True))
            End If
        Else

            ALOG_STR = write_com("AWL", , False, False, 0, True)
            Delay(50)
            res_check = write_com("APL", , False, False, 0, True)
            ' WHOLE_STRING keeps whatever precedes the first comma, so element 0 is skipped and
            ' only elements 1 onwards are read as indexes; for example, "APL,3,7" marks panels 3
            ' and 7.
            ArrayofIndexes = Split(res_check, ",")
            ln_t = UBound(ArrayofIndexes)
            For i = 1 To Val(ln_t)
                pln_t = ArrayofIndexes(i)
                IFPOS = Val(pln_t)

                If IFPOS >= 0 Then
                    Frm_TransferView.SetValidDFDPanelsState(IFPOS, True)
                End If

            Next

            'pass the array values
            ArrayofIndexes = Split(ALOG_STR, ",")
            board_t = UBound(ArrayofIndexes)
            For i = 1 To Val(board_t)
                pln_t = ArrayofIndexes(i)
                IFPOS = Val(pln_t)
                If IFPOS >= 0 Then
                    Frm_TransferView.SetValidDFDALogsState(IFPOS, True)
                End If
            Next i

            ArrayofIndexes = Split(ret_str, ",")

            board_t = UBound(ArrayofIndexes)
            For i = 1 To Val(board_t)
                pln_t = ArrayofIndexes(i)

                IFPOS = Val(pln_t)
                If IFPOS >= 0 Then
                    Frm_TransferView.SetValidDFDBScanState(IFPOS, True)
                End If

            Next i

        End If

        Frm_TransferView.Refresh_InpectionPlan_List()

        i = 1

        Return "SUCCESS"

ERR_TRAP:
        Return ("ERROR")

    End Function

    ''' <summary>
    ''' Parses a reply of GS-separated records, skipping the part before the first GS. Each record
    ''' must split at RS into exactly two fields, an index and a label, so
    ''' "hdr&lt;GS&gt;3&lt;RS&gt;Weld A" marks A-log 3 valid with the label Weld A. Records with any
    ''' other field count are ignored, and a non-numeric index makes CInt throw to the caller.
    ''' </summary>
    Public Sub Process_Advanced_AlogList(ByVal DataString As String)

        Dim ReturnString() As String
        Dim rec As DataStructures.T_StoreInfo
        Dim PackedData() As String
        Dim WaveData(250) As String
        PackedData = Split(DataString, Chr(29))    '1D
        For i As Integer = 1 To PackedData.GetUpperBound(0)
            ReturnString = Split(PackedData(i), Chr(30)) '1E
            If ReturnString.GetUpperBound(0) = 1 Then
                rec.IsValid = True
                rec.Label = ReturnString(1)
                WaveData(0) = "0"
                rec.Wavepoints = WaveData
                Frm_TransferView.SetValidDFDALogsState(CInt(ReturnString(0)), rec)
            End If

        Next

    End Sub
    ''' <summary>
    ''' Same record format as the A-log list, except that the loop starts at element 0, so a reply
    ''' that begins directly with a record is read in full.
    ''' </summary>
    Private Sub Process_Advanced_BScanList(ByVal DataString As String)

        Dim ReturnString() As String
        Dim rec As DataStructures.T_StoreInfo
        Dim PackedData() As String
        Dim WaveData(1) As String
        PackedData = Split(DataString, Chr(29))    '1D
        For i As Integer = 0 To PackedData.GetUpperBound(0)
            ReturnString = Split(PackedData(i), Chr(30)) '1E
            If ReturnString.GetUpperBound(0) = 1 Then
                rec.IsValid = True
                rec.Label = ReturnString(1)
                WaveData(0) = CStr(0)
                rec.Wavepoints = WaveData
                Frm_TransferView.SetValidDFDBScanState(CInt(ReturnString(0)), rec)
            End If

        Next

    End Sub
    ''' <summary>
    ''' Panel records must split at RS into exactly three fields, of which the first is the index
    ''' and the second the label; element 0 of the GS split is skipped as for A-logs.
    ''' </summary>
    Public Sub Process_Advanced_PanelList(ByVal DataString As String)

        Dim ReturnString() As String
        Dim rec As DataStructures.T_PanelInfo
        Dim PackedData() As String
        PackedData = Split(DataString, Chr(29))    '1D
        For i As Integer = 1 To PackedData.GetUpperBound(0)
            ReturnString = Split(PackedData(i), Chr(30)) '1E
            If ReturnString.GetUpperBound(0) = 2 Then
                rec.IsValid = True
                rec.Label = ReturnString(1)
                Frm_TransferView.SetValidDFDPanelsState(CInt(ReturnString(0)), rec)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Opens SubKeyName under the chosen hive for writing, creating it when missing, and sets
    ''' ValueName. Any exception returns False, including the one thrown when the hive matches no
    ''' case and RegKey stays Nothing.
    ''' </summary>
    Public Function WriteToRegistry(ByVal ParentKeyHive As RegistryHive, ByVal SubKeyName As String, ByVal ValueName As String, ByVal Value As Object) As Boolean
        Try
            Dim RegKey As RegistryKey
            Select Case ParentKeyHive
                Case RegistryHive.ClassesRoot
                    RegKey = Registry.ClassesRoot
                Case RegistryHive.CurrentConfig
                    RegKey = Registry.CurrentConfig
                Case RegistryHive.CurrentUser
                    RegKey = Registry.CurrentUser
                Case RegistryHive.DynData
                    RegKey = Registry.DynData
                Case RegistryHive.LocalMachine
                    RegKey = Registry.LocalMachine
                Case RegistryHive.PerformanceData
                    RegKey = Registry.PerformanceData
                Case RegistryHive.Users
                    RegKey = Registry.Users
            End Select
            Dim SubKey As RegistryKey = RegKey.OpenSubKey(SubKeyName, True)
            If (SubKey Is Nothing) Then
                SubKey = RegKey.CreateSubKey(SubKeyName)
            End If
            SubKey.SetValue(ValueName, Value)
            Return True
        Catch Ex As Exception
            Return False
        End Try
        Return True ' Should not reach this point
    End Function
    ''' <summary>
    ''' Returns the value as text, with Option Strict Off converting non-string values, or Nothing
    ''' when the key or value is missing. ErrInfo gets the exception message on failure, or a
    ''' not-found message when it was passed in empty and no value came back.
    ''' </summary>
    Public Function RegValue(ByVal Hive As RegistryHive, ByVal Key As String, _
            ByVal ValueName As String, Optional ByRef ErrInfo As String = "") As String

        ' **********************************************************************************
        '   Routine returns information from the current
        '   user portion of the registry. If the Optional
        '   ErrInfo is passed; then when error is detected
        '   this variable will have the error info.
        ' **********************************************************************************

        Dim hk As RegistryKey   ' Registry Key
        Dim rk As RegistryKey   ' Registry Value key
        Dim s As String         ' Work area / result area

        ' Create the ROOT key class for the Hive requested

        Select Case Hive

            Case RegistryHive.ClassesRoot
                hk = Registry.ClassesRoot

            Case RegistryHive.CurrentConfig
                hk = Registry.CurrentConfig

            Case RegistryHive.CurrentUser
                hk = Registry.CurrentUser

            Case RegistryHive.DynData
                hk = Registry.DynData

            Case RegistryHive.LocalMachine
                hk = Registry.LocalMachine

            Case RegistryHive.PerformanceData
                hk = Registry.PerformanceData

            Case RegistryHive.Users
                hk = Registry.Users

        End Select


        ' Attempt to retreive the information
        ' ************************************
        Try

            ' attempt to open the key
            rk = hk.OpenSubKey(Key)
            ' Attepmt to retrieve the value
            If rk IsNot Nothing Then ' we have something to lookup
                s = rk.GetValue(ValueName)
            End If

        Catch ex As Exception
            ErrInfo = ex.Message

        Finally
            ' Check if null
            If ErrInfo = "" And s = "" Then
                ' An s that was never set compares equal to an empty string here, so a missing key
                ' or value also produces this message.
                ErrInfo = "No value found for requested registry key"
            End If

        End Try
        'Are we returning an empty string ?
        Return s

    End Function

#Region "Serial port handling"

    ''' <summary>
    ''' Character queue between the port handler and the readers. Because it is a Structure, its
    ''' methods change DataBuffer only because they are called on the module field itself; calling
    ''' them on a copy would leave DataBuffer unchanged. r_freshdata is kept True while r_data holds
    ''' characters, and Read_Received must only be called then, since Chars(0) of an empty string
    ''' throws.
    ''' </summary>
    Structure ReceiveBuffer
        Dim r_data As String
        Dim r_freshdata As Boolean
        Public Function Read_Received() As String
            Dim data As String
            data = CStr(r_data.Chars(0))
            r_data = r_data.Remove(0, 1)
            If r_data.Length = 0 Then r_freshdata = False

            System.Windows.Forms.Application.DoEvents()

            Return (data)
        End Function
        Public Function Read_AllReceived() As String
            Dim data As String
            data = r_data
            r_data = ""
            If r_data.Length = 0 Then r_freshdata = False

            System.Windows.Forms.Application.DoEvents()

            Return data
        End Function
        Public Sub NewDataReceived(ByVal NewData As String)
            r_data = r_data & NewData 'Only directly add to the buffer
            r_freshdata = True

            System.Windows.Forms.Application.DoEvents()

        End Sub
        Public Sub FlushBuffer()
            r_data = String.Empty
            r_freshdata = False
        End Sub
    End Structure

#End Region

    ''' <summary>
    ''' True when the port can be opened and closed through the Rs232 class at 115200 baud; a port
    ''' that cannot be opened gives False.
    ''' </summary>
    Public Function IsCommPortAvailable(ByVal Port As Integer) As Boolean
        'This routine will not work with softwares such as flowcomm, virutal modem, virtual serial port driver unless the command is send to disable serial port
        ' on these softwares.


        If IsPortAvailable(Port) = True Then
            IsCommPortAvailable = True

        Else
            IsCommPortAvailable = False
        End If

    End Function
    Private Function IsPortAvailable(ByVal ComPort As Integer) As Boolean

        Try
            m_CommPort.Open(ComPort, 115200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
            m_CommPort.Close()

            Return (True)

        Catch ex As System.Exception
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' With no PortNumber, tries ports 1 to 20 in order and keeps the first that Open_Comms reports
    ''' as SUCCESS, moving the progress bar 5 % per port. Open_Comms reports SUCCESS for an open
    ''' port whatever ARM replies, so this finds the first port that opens. With a PortNumber, only
    ''' that port is tried. Both paths use 115200 baud and leave the port open when it is found.
    ''' </summary>
    Public Function FindDFDOnComm(ByVal PortNumber As String) As Boolean

        Frm_Communications.Show()

        Dim found As Boolean
        Dim sCommPort As String = ""

        PROCESS_STARTED = True


        If PortNumber = "" Then
            For i As Integer = 1 To 20

                sCommPort = "COMM " & i

                If IsCommPortAvailable(i) = True Then

                    Frm_Communications.Set_Text_Label("Scanning " & sCommPort)
                    Frm_Communications.SetProgresBar(5 * i)

                    If Open_Comms(sCommPort, "115200") = "SUCCESS" Then
                        Frm_Communications.Set_Text_Label("DFD Found on " & sCommPort)
                        found = True
                        Exit For
                    End If
                End If

            Next i

            If Not found Then
                MsgBox("No DFD Found")
            End If

        Else

            sCommPort = PortNumber
            Frm_Communications.Set_Text_Label("Scanning " & PortNumber)
            Frm_Communications.SetProgresBar(25)
            If Open_Comms(PortNumber, "115200") <> "SUCCESS" Then
                Frm_Communications.SetProgresBar(100)
                MsgBox("No DFD Found on Port : " & sCommPort)
                found = False
            Else
                Frm_Communications.SetProgresBar(100)
                Frm_Communications.Set_Text_Label("DFD Found on " & sCommPort)
                found = True
            End If

        End If


        Frm_Communications.Hide()

        Return found

    End Function

    ''' <summary>
    ''' Set by write_com when the user cancels after a timeout, and kept until Reset_TransFail
    ''' clears it; Get_TransFail reads it.
    ''' </summary>
    Private Transmit_Error_Detected As Boolean = False
    ''' <summary>
    ''' Shared receive queue, filled by SerialPort1_DataReceived and drained by write_com and
    ''' Read_Data_Buffer. Open_Comms and write_com flush it before each exchange.
    ''' </summary>
    Private DataBuffer As ReceiveBuffer
    Public Sub Reset_TransFail()
        Transmit_Error_Detected = False
    End Sub
    Public Function Get_TransFail() As Boolean
        Return Transmit_Error_Detected
    End Function

    ''' <summary>
    ''' Puts the unit into the ARM state, retrying once on NACK, then fills the transfer view
    ''' through Store_Memory. Returns True on success and False when either step gives ERROR.
    ''' Operation_Complete is called on both paths, and PROCESS_STARTED is True only while this
    ''' runs.
    ''' </summary>
    Public Function Start_Operation(ByVal ButtonPressed As String, Optional ByRef AlogCounter As Integer = 0, Optional ByRef PanelCount As Integer = 0) As Boolean

        Const line_res As String = "" & vbCrLf
        Dim display_box1 As String = ""
        Dim display_box2 As String = ""

        Dim ret_str As String = ""

        On Error GoTo ERR_TRAP

        Dim box1, box2, Hex_res As String

        Dim res_output As Integer = 0
        Dim count, total_number, strFILE_LENGTH As Integer
        Dim strFileArray, strFileArraySub() As String
        Dim snap_shot As String
        Dim res As Boolean = True

        PROCESS_STARTED = True

        Frm_Communications.Show()

        'ARM Part
        '--------------------

        ret_str = write_com("ARM")

        If ret_str = "ERROR" Then GoTo ERR_TRAP

        If ret_str = "NACK" Then
            ret_str = write_com("ARM")
        End If

        ret_str = Store_Memory(ButtonPressed, AlogCounter, PanelCount)

        If ret_str = "ERROR" Then GoTo ERR_TRAP

        PROCESS_STARTED = False

        If ret_str <> "ERROR" Then Frm_Communications.Operation_Complete() : Return True

ERR_TRAP:

        Start_Operation = False

        PROCESS_STARTED = False
        Frm_Communications.Operation_Complete()

    End Function

    ''' <summary>
    ''' Fills ModelString, SerialNumber and SoftwareVersion from the AMD and AMF replies, and
    ''' returns True when a Models name from 1 to Get_MaxUnitNames() occurs in the model text. When
    ''' the first AMD word contains '-', it is the whole model: "AB-2 1234 x" gives model AB-2 and
    ''' serial 1234. Otherwise the first two words form the model: "AB 2 1234" gives AB 2 and serial
    ''' 1234. An ERROR from ARM, or a reply with fewer than three words, returns False.
    ''' </summary>
    Public Function GetModelDetails(ByRef ModelString As String, _
                                    ByRef SerialNumber As String, _
                                    ByRef SoftwareVersion As String, _
                                    Optional ByRef ModelType As Integer = 0) As Boolean

        'NOTE: Has to be in STORE mode to see this command and the command
        'only returns model name and serila number so far
        Dim strRES As String
        Dim SliptString() As String
        Dim ret_str As String = ""
        Dim ret_str_2 As String = ""
        Dim found As Boolean = False
        Dim count As Integer


        'ARM Part
        '--------------------

        On Error GoTo ERR_TRAP


        strRES = write_com("ARM", , False, False, 3)

        If InStr(strRES, "ERROR") <> 0 Then
            ' Path 59
            Exit Function
        End If

        If InStr(strRES, "NACK") <> 0 Then
            strRES = write_com("ARM", , , , 3)
        End If

        System.Threading.Thread.Sleep(250)


        '* Note: This command ca be entered in either run or store mode and returns:-
        Dim Temp As String = write_com("AMD", , , , 3)
        SliptString = Split(Temp, " ")
        If InStr(SliptString(0), "-") <> 0 Then
            ModelString = SliptString(0)
            SerialNumber = SliptString(1)
        Else
            ModelString = SliptString(0) & " " & SliptString(1)
            SerialNumber = SliptString(2)
        End If

        ret_str = Temp
        SoftwareVersion = SliptString(2)


        ret_str_2 = write_com("AMF", , False, False, 3)
        SoftwareVersion = ret_str_2


        If InStr(ModelString, "ERROR") <> 0 Then
            ' Path 60

            Exit Function
        End If


        If InStr(strRES, "ERROR") <> 0 Then
            ' Path 61
            Exit Function
        End If


        For count = 1 To Models.Get_MaxUnitNames()
            If InStr(ModelString, Models.Get_ModelName(count)) <> 0 Then
                found = True
            End If
        Next count


        Return (found)

ERR_TRAP:


        Return False

    End Function

    ''' <summary>
    ''' Resets the six licence flags, then reads AMX as a whole string. A reply containing N/A
    ''' leaves every flag False. Otherwise each comma field after the first is searched, and a field
    ''' containing a code sets that code's flag, so "AMX,8b5,8bc" enables AVG and B-scan.
    ''' </summary>
    Private Sub Check_Kestrel_Licences()

        'This function will check what licences are enabled or disabled


        Dim array_data() As String
        Dim count As Integer = 0
        Dim Display_message As String = ""

        Ref_Info_DFD.DAC_Enabled = False
        Ref_Info_DFD.AVG_Enabled = False
        Ref_Info_DFD.AWS_Enabled = False
        Ref_Info_DFD.API_Enabled = False
        Ref_Info_DFD.Gate2_Enabled = False
        Ref_Info_DFD.BScan_Enabled = False

        Display_message = write_com("AMX", , False, False, 0, True)

        If InStr(Display_message, "N/A") <> 0 Then
            ' Path 62
        Else
            array_data = Split(Display_message, ",")

            For count = 1 To array_data.GetUpperBound(0)
                If InStr(array_data(count), DACCode) > 0 Then
                    Ref_Info_DFD.DAC_Enabled = True
                End If

                If InStr(array_data(count), AVGCode) > 0 Then
                    Ref_Info_DFD.AVG_Enabled = True
                End If
                If InStr(array_data(count), AWSCode) > 0 Then
                    Ref_Info_DFD.AWS_Enabled = True
                End If
                If InStr(array_data(count), APICode) > 0 Then
                    Ref_Info_DFD.API_Enabled = True
                End If
                If InStr(array_data(count), BSCANCode) > 0 Then
                    Ref_Info_DFD.BScan_Enabled = True
                End If
                If InStr(array_data(count), GATE2Code) > 0 Then
                    Ref_Info_DFD.Gate2_Enabled = True
                End If
            Next count

        End If

    End Sub

End Module
