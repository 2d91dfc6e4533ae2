' Shared helpers for the rest of the program: text and number conversion, lookups of display text
' by numeric code, searches for free slots in the global record arrays, file checks, ini access
' through kernel32, and export of a DataGridView to a spreadsheet file. The module keeps one
' shared Random instance and private buffer limits that getter functions expose. StringOutNumbers
' calls this module's own IsNumeric rather than the runtime one, so both accept the same
' characters. The slot searches start at index 1 and use 0 to mean that no slot is free, so
' callers must check for zero before indexing.
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Imports ZALNOTIX.DataStructures
Imports SpreadsheetGear

Module Utils
    ''' <summary>
    ''' Fields declared with Dim inside a Structure are Public, so these three records are plain
    ''' value containers that are copied on assignment.
    ''' </summary>
    Public Structure LanguagesDetails
        Dim Language As String
        Dim HexPath As String
    End Structure
    Public Structure LanguageSetDetail
        Dim SetName As String
        Dim Slot1 As String
        Dim Slot2 As String
        Dim Slot3 As String
        Dim Slot4 As String
        Dim Slot5 As String
        Dim Slot6 As String
    End Structure
    Public Structure SoftwareAvail
        Dim Model As String
        Dim Software_ver As String
        Dim HexFile As String
    End Structure

#Region "Constants"

    'DFD Constants
    Public Const DFD_TYPE_NONE As Integer = 0
    Public Const DFD_TYPE_FALCON As Integer = 1
    Public Const DFD_TYPE_KESTREL As Integer = 2
    Public Const DFD_TYPE_DFDLite As Integer = 3
    Public Const DFD_TYPE_KESTRELV2 As Integer = 4
    Public Const DFD_TYPE_KESTRELV2AT As Integer = 5
    ''' <summary>
    ''' Only the Falcon and Kestrel codes have enum names; the other DFD_TYPE values are used as
    ''' bare integers.
    ''' </summary>
    Public Enum ZALNOTIXModels
        Falcon = DFD_TYPE_FALCON
        Kestrel = DFD_TYPE_KESTREL
    End Enum

    'Buffer Length Constants
    Private Const CommPortMax As Integer = 40
    Private Const FalconMaxAlogs As Integer = 800
    Private Const KestrelMaxAlogs As Integer = 800
    Private Const MaxPanels As Integer = 100              'All Instruments
    Private Const MaxInspectionP As Integer = 100         'All instruments
    Private Const MaxBScans As Integer = 100

    'TransView Modes Constants
    Public Const TransView_MemoryStoreMode As Integer = 1
    Public Const TransView_ThicknessStoreMode As Integer = 2
    ''' <summary>
    ''' The enum values reuse the store-mode constants, so TransView_Old equals 1 and
    ''' TransView_InspEdit equals 2, and each compares directly with those constants.
    ''' </summary>
    Public Enum TransViewMode
        TransView_NoDFD = 0
        TransView_Old = TransView_MemoryStoreMode
        TransView_InspEdit = TransView_ThicknessStoreMode
    End Enum
    Public Enum PreferredScreen
        DTab_InspectionPlan = TransView_ThicknessStoreMode
    End Enum

#End Region

#Region "Declarations"
    'Ini File Handling
    Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Int32, ByVal lpFileName As String) As Integer
    Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Aliases WritePrivateProfileStringA with Integer parameters, so passing zero for the first
    ''' three arguments sends null pointers, which makes Windows flush its cached copy of the named
    ''' ini file.
    ''' </summary>
    Declare Function FlushPrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As Integer, ByVal lpKeyName As Integer, ByVal lpString As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function ShellEx Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
#End Region

    Private tracer As clsWriteLog
    ''' <summary>
    ''' A single generator serves every RandomNumber call, so rapid calls don't each create a new
    ''' Random seeded from the same clock tick.
    ''' </summary>
    Private sharedRnd As New System.Random()

#Region "Text / Number Functions"
    ''' <summary>
    ''' Maps a numeric text code to its entry in a lookup array such as those in TextDefinitions.
    ''' Nothing or empty input gives "", any character that isn't numeric gives "N/A", and a code
    ''' above the array's upper bound gives "ERROR".
    ''' </summary>
    Public Function IsTextNumeric(ByVal ArrayStrings() As String, ByVal ParameterValue As String) As String
        Dim ch As Char
        Dim result As String = ""

        If ParameterValue Is Nothing Then Return result

        If ParameterValue.Length < 1 Then
            result = ""
        Else
            For i = 0 To ParameterValue.Length - 1
                ch = ParameterValue(i)
                If Not Char.IsNumber(ch) Then
                    result = "N/A"
                    Return result
                End If
            Next
            ' For example, with BooleanOptionsText, "1" returns the second entry, "2" returns
            ' "ERROR" because the upper bound is 1, and "-1" has already returned "N/A" because of
            ' the minus sign.
            If Val(ParameterValue) <= ArrayStrings.GetUpperBound(0) Then
                result = ArrayStrings(CInt(Val(ParameterValue)))
            Else
                result = "ERROR"
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Keeps each character that passes this module's IsNumeric, so digits and the culture's
    ''' decimal separator survive. For example, "V1.2a" gives "1.2" under a culture that uses '.'.
    ''' HotStripper must not be Nothing.
    ''' </summary>
    Public Function StringOutNumbers(ByVal HotStripper As String) As String
        Dim result As String = ""
        For i = 0 To HotStripper.Length - 1
            If IsNumeric(HotStripper.Substring(i, 1)) Then
                result &= HotStripper.Substring(i, 1)
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' The match is case-sensitive, so "gb" falls to "Unknown". Only an empty code maps to an empty
    ''' name.
    ''' </summary>
    Public Function Find_Language(ByVal Code As String) As String
        Dim language As String
        Select Case Code
            Case "GB"
                language = "English"
            Case "CH"
                language = "Chinese"
            Case "FR"
                language = "French"
            Case "DE"
                language = "German"
            Case "HU"
                language = "Hungarian"
            Case "IT"
                language = "Italian"
            Case "CZ"
                language = "Czech"
            Case "ES"
                language = "Spanish"
            Case "PL"
                language = "Polish"
            Case "FI"
                language = "Finnish"
            Case "RU"
                language = "Russian"
            Case ""
                language = ""
            Case Else
                language = "Unknown"
        End Select
        Return language
    End Function

    ''' <summary>
    ''' Matches partialName case-insensitively as a substring of each file name in PartialPath. A
    ''' missing directory gives "ERROR", and a directory with no match leaves fullPath as Nothing.
    ''' </summary>
    Public Function GetFullFilePath(ByVal PartialPath As String, ByVal partialName As String) As String
        Dim dirInfo As New IO.DirectoryInfo(PartialPath)
        Dim fileNames(100) As String
        Dim fullPath As String

        If IO.Directory.Exists(PartialPath) Then
            Dim files As IO.FileInfo() = dirInfo.GetFiles()
            Console.WriteLine("The following files exist in the current directory:")
            ' The buffer holds 101 names by default and is resized to fit exactly when the
            ' directory has more files.
            If files.Length > fileNames.Length Then ReDim fileNames(files.Length - 1)
            Dim fileCount As Integer = 0
            For Each fi As IO.FileInfo In files
                fileNames(fileCount) = fi.Name
                fileCount += 1
            Next
            ' The loop does not stop at the first hit, so when several names match, the one that
            ' comes last in GetFiles order is returned.
            For i = 0 To fileCount - 1
                If InStr(fileNames(i).ToUpper, partialName.ToUpper) <> 0 Then
                    fullPath = PartialPath & "\" & fileNames(i)
                End If
            Next
        Else
            fullPath = "ERROR"
        End If

        Return fullPath
    End Function

    ''' <summary>
    ''' Returns a Double despite its name. Val then reads the leading number from the kept
    ''' characters, so "V2.10b" keeps "2.10" and returns 2.1.
    ''' </summary>
    Public Function StringToInt(ByVal SourceString As String) As Double
        Dim i, charCode, length As Integer
        Dim ch As String
        Dim result As Double
        Dim digits As String = ""

        length = Len(SourceString)
        For i = 1 To length
            ch = Mid(SourceString, i, 1)
            charCode = Asc(ch)
            ' Codes 46 to 57 are '.', '/' and the digits 0 to 9. A kept '/' stops Val, so "1/2"
            ' returns 1.
            If charCode >= 46 And charCode <= 57 Then
                digits &= ch
            End If
        Next
        result = Val(digits)

        Return result
    End Function

    ''' <summary>
    ''' The bounds are swapped when given in reverse order, so RandomNumber(3, 10) behaves like
    ''' RandomNumber(10, 3).
    ''' </summary>
    Public Function RandomNumber(ByVal MaxNumber As Integer, Optional ByVal MinNumber As Integer = 0) As Integer
        Dim temp As Integer

        If MinNumber > MaxNumber Then
            temp = MinNumber
            MinNumber = MaxNumber
            MaxNumber = temp
        End If

        ' Random.Next excludes its upper bound, so RandomNumber(10) returns 0 to 9, and equal
        ' bounds always return that bound.
        Return sharedRnd.Next(MinNumber, MaxNumber)
    End Function

    ''' <summary>
    ''' Tests characters, not whether the text parses as a number: "1.2.3" passes, while "-5", "1e3"
    ''' and "" fail.
    ''' </summary>
    Public Function IsNumeric(ByVal ParameterValue As String) As Boolean
        Dim ch As Char
        Dim result As Boolean
        ' CChar keeps only the first character of the separator string.
        Dim decimalSeparator As Char = CChar(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)

        result = True
        If ParameterValue.Length = 0 Or ParameterValue = Nothing Then
            result = False
        Else
            For i = 0 To ParameterValue.Length - 1
                ch = ParameterValue(i)
                If Not Char.IsNumber(ch) And Not (ch = decimalSeparator) Then
                    result = False
                    Exit For
                End If
            Next
        End If

        Return result
    End Function

    Public Function GetCommPortMax() As Integer
        Return CommPortMax
    End Function

    Public Function GetMaxInspectionPlans() As Integer
        Return MaxInspectionP
    End Function

    ''' <summary>
    ''' Takes the first space-separated token and trims leading and trailing uppercase 'V'
    ''' characters, so "V1.23 build" gives "1.23".
    ''' </summary>
    Public Function Extract_SoftwareVersion(ByVal DataString As String) As String
        Dim version As String
        Dim parts() As String = Split(DataString, " ")
        version = parts(0).Trim("V"c)
        Return version
    End Function

    ''' <summary>
    ''' Each character becomes eight bits from its ASCII byte, with the separator also after the
    ''' last byte, so "Hi" gives "01001000 01101001 ". Characters outside ASCII are encoded as '?'.
    ''' </summary>
    Public Function TextToBinary(ByVal Text As String, Optional ByVal Separator As String = " ") As String
        Dim sb As New System.Text.StringBuilder
        For Each b As Byte In System.Text.Encoding.ASCII.GetBytes(Text)
            sb.Append(Convert.ToString(b, 2).PadLeft(8, "0"c))
            sb.Append(Separator)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Discards everything but 0 and 1, then decodes each group of eight bits, so TextToBinary
    ''' output round-trips.
    ''' </summary>
    Public Function BinaryToText(ByVal BinaryText As String) As String
        Dim bytes() As Byte
        Dim binary As String = Regex.Replace(BinaryText, "[^01]", "")
        ' Expects a whole number of bytes: 16 bits give an upper bound of 1, which means two
        ' bytes.
        ReDim bytes(CInt(binary.Length / 8 - 1))
        For i = 0 To bytes.Length - 1
            bytes(i) = Convert.ToByte(binary.Substring(i * 8, 8), 2)
        Next
        Return System.Text.Encoding.ASCII.GetString(bytes)
    End Function

    ''' <summary>
    ''' Widens the bit count in steps of eight until the value fits, so 5 gives "00000101" and 300
    ''' gives the 16-bit "0000000100101100".
    ''' </summary>
    Public Function DecToBin(ByVal DeciValue As Long, Optional ByVal NoOfBits As Integer = 8) As String
        Do While DeciValue > 2 ^ NoOfBits - 1
            NoOfBits += 8
        Loop
        Dim result As String = Nothing
        For i = 0 To NoOfBits - 1
            ' The And isolates bit i and dividing by 2^i turns it into 0 or 1; prepending puts the
            ' most significant bit first.
            result = CStr((DeciValue And 2 ^ i) / 2 ^ i) & result
        Next
        Return result
    End Function

    ''' <summary>
    ''' Blocks the calling thread for Time milliseconds, so a call on the UI thread freezes the form
    ''' for that long.
    ''' </summary>
    Public Sub Delay(ByVal Time As Integer)
        Threading.Thread.Sleep(Time)
    End Sub
#End Region

#Region "Free Slot Functions"
    ''' <summary>
    ''' Returns the first index from 1 upward whose plan is not valid. Index 0 is never returned as
    ''' free, so 0 means the array is full.
    ''' </summary>
    Public Function GetNextFreeIPSlot() As Integer
        Dim slot As Integer = 0
        For indx = 1 To InspectionPlans.GetUpperBound(0)
            If InspectionPlans(indx).IsValid = False Then
                slot = indx
                Exit For
            End If
        Next
        Return slot
    End Function

    Public Function GetNextFreeBScanSlot(ByVal FileIndex As Integer) As Integer
        Dim slot As Integer = 0
        For indx = 1 To PCDataFile(FileIndex).DFDBScan.GetUpperBound(0)
            If PCDataFile(FileIndex).DFDBScan(indx).IsValid = False Then
                slot = indx
                Exit For
            End If
        Next
        Return slot
    End Function

    Public Function GetNextFreeAlogSlot(ByVal FileIndex As Integer) As Integer
        Dim slot As Integer = 0
        For indx = 1 To PCDataFile(FileIndex).Alogs.GetUpperBound(0)
            If PCDataFile(FileIndex).Alogs(indx).IsValid = False Then
                slot = indx
                Exit For
            End If
        Next
        Return slot
    End Function

    ''' <summary>
    ''' The loop bound is read from Panels while the entries are tested in
    ''' PCDataFile(PCFile).Panels, so the loop relies on both having the same upper bound.
    ''' </summary>
    Public Function GetNextFreePanelSlot(ByVal PCFile As Integer) As Integer
        Dim slot As Integer = 0
        For indx = 1 To Panels.GetUpperBound(0)
            If PCDataFile(PCFile).Panels(indx).IsValid = False Then
                slot = indx
                Exit For
            End If
        Next
        Return slot
    End Function
#End Region

#Region "Remove/Find OLD Files"
    ''' <summary>
    ''' Any exception while building the FileInfo, such as a malformed path, is reported as False. A
    ''' directory path also gives False.
    ''' </summary>
    Public Function FileExists(ByVal FileFullPath As String) As Boolean
        Dim exists As Boolean
        Try
            Dim fi As New IO.FileInfo(FileFullPath)
            exists = fi.Exists
        Catch ex As Exception
            exists = False
        End Try
        Return exists
    End Function

    ''' <summary>
    ''' Always returns True. An exception from Delete, such as one for a locked file, reaches the
    ''' caller.
    ''' </summary>
    Public Function RemoveOldFile(ByVal FileFullPath As String) As Boolean

        If (FileExists(FileFullPath)) Then        'File exists, remove existing file
            Dim fi As New IO.FileInfo(FileFullPath)
            fi.Delete()
        End If

        Return True

    End Function

    ''' <summary>
    ''' Performs the same search over InspectionPlans as GetNextFreeIPSlot.
    ''' </summary>
    Public Function GetNextFreeSlot() As Integer
        Dim slot As Integer = 0
        For indx = 1 To InspectionPlans.GetUpperBound(0)
            If InspectionPlans(indx).IsValid = False Then
                slot = indx
                Exit For
            End If
        Next
        Return slot
    End Function

#End Region

#Region "Export Functions"

    'Export to an Excel XML spreadsheet file
    Public Sub exportExcel(ByVal grdView As DataGridView, ByVal fileName As String, ByVal fileExtension As String, ByVal filePath As String)

        Dim iFirstRowIdx As Integer
        ' Writes an XML spreadsheet (SpreadsheetML) with style 1 for the bold grey header and
        ' style 2 for the body. Every cell is typed as String, so numbers arrive as text.
        Dim sFile As String = filePath & "\" & fileName & fileExtension

        Dim sw As New System.IO.StreamWriter(sFile, False)
        Try

        sw.WriteLine("<?xml version=""1.0""?>")
        sw.WriteLine("<?mso-application progid=""Excel.Sheet""?>")
        sw.WriteLine("<ss:Workbook xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">")
        sw.WriteLine("  <ss:Styles>")
        sw.WriteLine("    <ss:Style ss:ID=""1"">")                        'Header Style
        sw.WriteLine("      <ss:Font ss:Bold=""1""/>")
        sw.WriteLine("      <ss:Alignment ss:Horizontal=""Center"" ss:Vertical=""Center"" ss:WrapText=""1""/>")
        sw.WriteLine("      <ss:Interior ss:Color=""#C0C0C0"" ss:Pattern=""Solid""/>")
        sw.WriteLine("    </ss:Style>")
        sw.WriteLine("    <ss:Style ss:ID=""2"">")                        'Body Style
        sw.WriteLine("      <ss:Alignment ss:Vertical=""Center"" ss:WrapText=""1""/>")
        sw.WriteLine("    </ss:Style>")
        sw.WriteLine("  </ss:Styles>")
        sw.WriteLine("<ss:Worksheet ss:Name=""Sheet1"">")
        sw.WriteLine("  <ss:Table>")

        For cIdx = 0 To grdView.Columns.Count - 1                          'Columns
            sw.WriteLine(String.Format("    <ss:Column ss:Width=""{0}""/>", grdView.Columns(cIdx).Width))
        Next

        sw.WriteLine("    <ss:Row>")                                      'Header Row
        For cIdx = 0 To grdView.Columns.Count - 1
            sw.WriteLine(String.Format("      <ss:Cell ss:StyleID=""1""><ss:Data ss:Type=""String"">{0}</ss:Data></ss:Cell>", System.Security.SecurityElement.Escape(grdView.Columns(cIdx).HeaderText)))
        Next
        sw.WriteLine("    </ss:Row>")


        ' With AllowUserToAddRows set, the grid's last row is the empty new-row placeholder, and
        ' the higher offset leaves it out.
        If grdView.AllowUserToAddRows = True Then
            iFirstRowIdx = 2
        Else
            iFirstRowIdx = 1
        End If

        ' For example, RowCount 5 with the placeholder row exports rows 0 to 3.
        For rIdx = 0 To grdView.RowCount - iFirstRowIdx      'Data
            sw.WriteLine(String.Format("    <ss:Row ss:Height=""{0}"">", grdView.Rows(rIdx).Height))
            For cIdx = 0 To grdView.Columns.Count - 1
                ' Empty cells become "" so that Escape receives a string. SecurityElement.Escape
                ' is also applied to the header text so that characters such as & and < don't
                ' break the XML.
                Dim s As String = grdView(cIdx, rIdx).Value
                If s = Nothing Then s = ""
                sw.WriteLine(String.Format("      <ss:Cell ss:StyleID=""2""><ss:Data ss:Type=""String"">{0}</ss:Data></ss:Cell>", System.Security.SecurityElement.Escape(s.ToString)))
            Next
            sw.WriteLine("    </ss:Row>")
        Next

        sw.WriteLine("  </ss:Table>")
        sw.WriteLine("</ss:Worksheet>")
        sw.WriteLine("</ss:Workbook>")

        Finally
            sw.Close()
        End Try

        Dim hWnd As Integer = 1

        ' The writer is closed in Finally before the shell opens the file with its associated
        ' application, so the application reads the complete file. Show mode 10 asks for the
        ' window's default state.
        ShellEx(hWnd, "Open", sFile, "", "", 10)

    End Sub

#End Region

#Region ".CSV Lang Files Functions"
    ''' <summary>
    ''' Returns the raw lines without splitting on commas. The buffer holds up to 100001 lines and
    ''' is copied into an array sized exactly to the line count.
    ''' </summary>
    Public Function Read_CSV_FileLines(ByVal Filename As String) As String()
        Dim fLines(100000) As String
        Dim lineCount As Integer = 0
        Dim Ofile() As String
        Dim ArrayIndex As Integer = 0

        Using MyReader As New System.IO.StreamReader(Filename)
            While Not MyReader.EndOfStream
                fLines(lineCount) = MyReader.ReadLine()
                lineCount += 1
            End While
        End Using
        ' An empty file gives ReDim Ofile(-1), which is a zero-length array rather than Nothing.
        ReDim Ofile(lineCount - 1)

        For ArrayIndex = 0 To lineCount - 1
            If (fLines.Length > 0) Then
                Ofile(ArrayIndex) = fLines(ArrayIndex)
            End If

        Next

        Return Ofile

    End Function
#End Region

    ''' <summary>
    ''' Writes the banner only while the main form's Btn_KeepTrace is checked. It goes through the
    ''' shared clsWriteLog.WriteLog, not the tracer field.
    ''' </summary>
    Public Function PrintTraceWithFunctionName(ByVal inString As String, ByVal inFunctionName As String)
        If Frm_MainContainer.Btn_KeepTrace.Checked Then
            clsWriteLog.WriteLog("*******************************************")
            clsWriteLog.WriteLog("**** " + inString + " - FUNCTION: " + inFunctionName)
            clsWriteLog.WriteLog("*******************************************")
        End If
    End Function


End Module
