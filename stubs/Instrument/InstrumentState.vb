' Stand-in for the ultrasonic instrument's memory: identity, working settings, stores, inspection plans and thickness readings, loaded from data/.
Imports System.IO
Imports System.Linq

''' <summary>
''' What the instrument holds and how each command reads or changes it. Nothing is written back
''' to the data folder: every start begins from the files.
''' </summary>
Public Class InstrumentState

    Private Const ACK As String = ChrW(6)
    Private Const BEL As String = ChrW(7)
    Private Const NAK As String = ChrW(21)
    Private Const CR As String = vbCr
    Private Const EOT As String = ChrW(4)
    Private Const GS As String = ChrW(29)
    Private Const RS As String = ChrW(30)
    Private Const US As String = ChrW(31)

    ''' <summary>A store bank: the store chosen by the index command, the mode chosen by the mode command.</summary>
    Private Class Bank
        Public Name As String
        Public Index As Integer
        Public Mode As Integer
        Public Records As New SortedDictionary(Of Integer, Dictionary(Of String, String))
    End Class

    ''' <summary>
    ''' An inspection plan. Settings are the 32 fields of the AIZ6 reply after "AIZ6": location,
    ''' location notes, notes 1-15, grid mode, inc mode, store mode, alarm min, alarm max,
    ''' columns, rows, ask notes, group ID, then hh mm ss DD MM YYYY of saving. Readings,
    ''' calibrations and waveforms are kept as sent (fields joined by US).
    ''' </summary>
    Private Class Plan
        Public Settings(31) As String
        Public Sequence As New List(Of String)
        Public XLabels As New List(Of String)
        Public YLabels As New List(Of String)
        Public Readings As New List(Of String)
        Public Calibrations As New List(Of String)
        Public Waveforms As New List(Of String)
        Public Previous As New List(Of String)
    End Class

    ' Names of the plan settings in data/plans.txt, where each starts in Settings and how many fields it fills.
    Private Shared ReadOnly PlanFields() As String = {"LocationID", "LocationNotes", "Notes", "GridMode", "IncMode", "StoreMode", "AlarmMin", "AlarmMax", "Columns", "Rows", "AskNotes", "GroupID", "Saved"}
    Private Shared ReadOnly PlanStart() As Integer = {0, 1, 2, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26}
    Private Shared ReadOnly PlanCount() As Integer = {1, 1, 15, 1, 1, 1, 1, 1, 1, 1, 1, 1, 6}

    Public Model As String
    Public Firmware As String
    Private Licences As New List(Of String)
    Private Work As New Dictionary(Of String, String)
    Private Panels As New Bank With {.Name = "PANEL"}
    Private Alogs As New Bank With {.Name = "ALOG"}
    Private BScans As New Bank With {.Name = "BSCAN"}
    Private Plans As New SortedDictionary(Of Integer, Plan)
    Private Selected As Plan
    Private Incoming As Plan
    Private Thickness As New Dictionary(Of String, List(Of String))

#Region "Loading the data folder"

    Public Sub New(ByVal dataPath As String, ByVal identity As String)
        For Each line As String In ReadSections(Path.Combine(dataPath, "identities.txt"))("")
            Dim parts() As String = line.Split("|"c)
            If parts(0).Trim() = identity Then
                Model = parts(1).Trim()
                Firmware = parts(2).Trim()
            End If
        Next
        If Model Is Nothing Then Throw New ArgumentException("No identity " & identity & " in identities.txt")

        For Each line As String In ReadSections(Path.Combine(dataPath, "settings.txt"))("")
            Work(KeyOf(line)) = ValueOf(line)
        Next
        LoadBank(Panels, Path.Combine(dataPath, "panels.txt"))
        LoadBank(Alogs, Path.Combine(dataPath, "alogs.txt"))
        LoadBank(BScans, Path.Combine(dataPath, "bscans.txt"))

        Dim planFile = ReadSections(Path.Combine(dataPath, "plans.txt"))
        For Each number As String In planFile.Keys.Where(Function(k) k <> "")
            Dim p As New Plan
            For i As Integer = 0 To 31
                p.Settings(i) = ""
            Next
            For Each line As String In planFile(number)
                Dim key As String = KeyOf(line)
                Dim value As String = ValueOf(line)
                Dim f As Integer = Array.IndexOf(PlanFields, key)
                If f >= 0 Then
                    Dim parts() As String = value.Split("|"c)
                    For j As Integer = 0 To PlanCount(f) - 1
                        If j < parts.Length Then p.Settings(PlanStart(f) + j) = parts(j)
                    Next
                End If
                Select Case key
                    Case "SequenceText" : p.Sequence.AddRange(value.Split("|"c))
                    Case "XLabels" : p.XLabels.AddRange(value.Split("|"c))
                    Case "YLabels" : p.YLabels.AddRange(value.Split("|"c))
                    Case "Reading" : p.Readings.Add(value.Replace("|", US))
                    Case "Calibration" : p.Calibrations.Add(value.Replace("|", US))
                    Case "Waveform" : p.Waveforms.Add(value.Replace("|", US))
                End Select
            Next
            Plans(CInt(number)) = p
        Next

        Dim thicknessFile = ReadSections(Path.Combine(dataPath, "thickness.txt"))
        For Each location As String In thicknessFile.Keys.Where(Function(k) k <> "")
            Thickness(location) = thicknessFile(location)
        Next
    End Sub

    ''' <summary>Each store is the power-on working set with the lines of its [n] section laid over it.</summary>
    Private Sub LoadBank(ByVal store As Bank, ByVal file As String)
        Dim sections = ReadSections(file)
        For Each number As String In sections.Keys.Where(Function(k) k <> "")
            Dim record As New Dictionary(Of String, String)(Work)
            For Each line As String In sections(number)
                record(KeyOf(line)) = ValueOf(line)
            Next
            store.Records(CInt(number)) = record
        Next
    End Sub

    ''' <summary>
    ''' The lines of a data file by section: "[name]" starts a section, lines before the first
    ''' one are in section "". Blank lines and lines starting with # are skipped.
    ''' </summary>
    Private Shared Function ReadSections(ByVal file As String) As Dictionary(Of String, List(Of String))
        Dim sections As New Dictionary(Of String, List(Of String))
        Dim current As New List(Of String)
        sections("") = current
        For Each line As String In System.IO.File.ReadAllLines(file)
            If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
            If line.StartsWith("[") Then
                current = New List(Of String)
                sections(line.Trim().Trim("["c, "]"c)) = current
            Else
                current.Add(line)
            End If
        Next
        Return sections
    End Function

    Private Shared Function KeyOf(ByVal line As String) As String
        Return line.Substring(0, line.IndexOf("="c)).Trim()
    End Function

    Private Shared Function ValueOf(ByVal line As String) As String
        Return line.Substring(line.IndexOf("="c) + 1)
    End Function

#End Region

#Region "Answering commands"

    ''' <summary>The reply to one command (without its CR), as the bytes to send.</summary>
    Public Function Answer(ByVal command As String) As String
        Dim name As String = If(command.Length >= 3, command.Substring(0, 3), command)
        Dim value As String = If(command.Length > 3, command.Substring(3).Trim(), "")

        If command = "6" Then Return CR ' next chunk of an AIZ reply: each reply went whole in its first chunk
        If name = "AIZ" Then Return AnswerPlan(command.Substring(3))
        If name.Length = 3 AndAlso name.All(Function(c) Char.IsUpper(c)) Then
            Select Case name
                Case "ARM", "ALM" : Return ACK
                Case "AMD" : Return Model & CR
                Case "AMF" : Return Firmware & CR
                Case "AMX" : Return String.Join(",", New String() {"AMX"}.Concat(Licences)) & CR
                Case "WZE" : Return NAK ' every licence key is refused
                Case "ATS" : Return Read("ATS", False)
                Case "AWT", "ADC", "AAC", "ABT", "ACD", "ASH" : Return Read(name, True)
                Case "AWS" : Work("AWT") = value.TrimStart(","c) : Return ACK
                Case "ABV" : Work("ABT") = value.TrimStart(","c) : Return ACK
                Case "WPS" : Panels.Index = CInt(Val(value)) : Return ACK
                Case "WSM" : Panels.Mode = CInt(Val(value)) : Return ACK
                Case "WAS" : Alogs.Index = CInt(Val(value)) : Return ACK
                Case "WAM" : Alogs.Mode = CInt(Val(value)) : Return ACK
                Case "WBN" : BScans.Index = CInt(Val(value)) : Return ACK
                Case "WBM" : BScans.Mode = CInt(Val(value)) : Return ACK
                Case "ADP" : Return Execute(Panels)
                Case "ADA" : Return Execute(Alogs)
                Case "ABA" : Return Execute(BScans)
                Case "ANZ" : Return ListOf(Panels, "ANZ", True)
                Case "AWZ" : Return ListOf(Alogs, "AWZ", False)
                Case "ABZ" : Return ListOf(BScans, "ABZ", False)
                Case "APL" : Return "APL" & String.Concat(Panels.Records.Keys.Select(Function(n) "," & n)) & CR
                Case "AWL" : Return "AWL" & String.Concat(Alogs.Records.Keys.Select(Function(n) "," & n)) & CR
                Case "ABL" : Return "ABL" & String.Concat(BScans.Records.Keys.Select(Function(n) "," & n)) & CR
                Case "ATT" : Return ThicknessReadings(value)
            End Select
            ' R?? reads a working setting, W?? writes one: the key is the two letters after R or W.
            If name(0) = "R"c Then Return Read(name.Substring(1), True)
            If name(0) = "W"c Then
                Work(name.Substring(1)) = If(value.StartsWith(","), value.Substring(1), value)
                Return ACK
            End If
        End If
        Return BEL
    End Function

    ''' <summary>"KEY,value" (or the value alone without echo); BEL for a setting the instrument does not hold.</summary>
    Private Function Read(ByVal key As String, ByVal echo As Boolean) As String
        If Not Work.ContainsKey(key) Then Return BEL
        Return If(echo, key & ",", "") & Work(key) & CR
    End Function

    ''' <summary>ADP / ADA / ABA: mode 0 stores the working set into the chosen store, 1 recalls it, 2 deletes it (store 0: all).</summary>
    Private Function Execute(ByVal store As Bank) As String
        Select Case store.Mode
            Case 0
                If store.Index < 1 Then Return NAK
                Dim record As New Dictionary(Of String, String)(Work)
                record("ATS") = Now.ToString("dd/MM/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                store.Records(store.Index) = record
            Case 1
                If Not store.Records.ContainsKey(store.Index) Then Return NAK
                Work = New Dictionary(Of String, String)(store.Records(store.Index))
            Case 2
                If store.Index = 0 Then store.Records.Clear() Else store.Records.Remove(store.Index)
            Case Else
                Return NAK
        End Select
        Return ACK
    End Function

    ''' <summary>ANZ / AWZ / ABZ: GS before each store, RS between its number and label (and a third field for panels).</summary>
    Private Function ListOf(ByVal store As Bank, ByVal echo As String, ByVal thirdField As Boolean) As String
        Dim text As String = echo
        For Each entry In store.Records
            Dim label As String = ""
            If entry.Value.ContainsKey("NL") Then label = entry.Value("NL").Trim()
            If label = "" Then label = store.Name & " " & entry.Key
            text &= GS & entry.Key & RS & label & If(thirdField, RS & "0", "")
        Next
        Return text & CR
    End Function

    ''' <summary>
    ''' ATT0 streams the readings of the location chosen by WTB as CR-ended lines and ends with
    ''' "complete"; ATT2 sends the same lines and ends with ACK.
    ''' </summary>
    Private Function ThicknessReadings(ByVal kind As String) As String
        Dim location As String = If(Work.ContainsKey("TB"), Work("TB"), "0")
        Dim lines As String = ""
        If Thickness.ContainsKey(location) Then lines = String.Concat(Thickness(location).Select(Function(l) l & CR))
        If kind = "0" Then Return lines & "complete" & CR
        If kind = "2" Then Return lines & ACK
        Return BEL
    End Function

#End Region

#Region "Inspection plans (AIZ)"

    ''' <summary>AIZ followed by the sub-command number, then its argument after "," or US.</summary>
    Private Function AnswerPlan(ByVal rest As String) As String
        Dim digits As Integer = 0
        Do While digits < rest.Length AndAlso Char.IsDigit(rest(digits))
            digits += 1
        Loop
        Dim number As String = rest.Substring(0, digits)
        Dim arg As String = rest.Substring(digits)
        If arg.StartsWith(",") OrElse arg.StartsWith(US) Then arg = arg.Substring(1)

        Select Case number
            Case "0" ' a plan upload begins
                Incoming = New Plan
                Return ACK
            Case "1", "2", "3", "4", "5"
                If Incoming Is Nothing Then Return NAK
                Select Case number
                    Case "1"
                        Dim fields() As String = arg.Split(CChar(US))
                        For i As Integer = 0 To 25
                            Incoming.Settings(i) = If(i < fields.Length, fields(i), "")
                        Next
                    Case "2" : Incoming.Previous.Add(arg)
                    Case "3" : Incoming.Sequence.Add(arg)
                    Case "4" : Incoming.XLabels = arg.Split(CChar(US)).ToList()
                    Case "5" : Incoming.YLabels = arg.Split(CChar(US)).ToList()
                End Select
                Return ACK
            Case "127"
                Return StorePlan()
            Case "6"
                If Not Plans.ContainsKey(CInt(Val(arg))) Then Return NAK
                Selected = Plans(CInt(Val(arg)))
                Return "AIZ6" & US & String.Join(US, Selected.Settings) & CR
            Case "7" : Return PlanRecords("AIZ7", If(Selected Is Nothing, Nothing, Selected.Readings))
            Case "8" : Return PlanRecords("AIZ8", If(Selected Is Nothing, Nothing, Selected.Calibrations))
            Case "9" : Return PlanRecords("AIZ9", If(Selected Is Nothing, Nothing, Selected.Waveforms))
            Case "10" : Return PlanLabels("AIZ10", If(Selected Is Nothing, Nothing, Selected.Sequence))
            Case "14" : Return PlanLabels("AIZ14", If(Selected Is Nothing, Nothing, Selected.XLabels))
            Case "15" : Return PlanLabels("AIZ15", If(Selected Is Nothing, Nothing, Selected.YLabels))
            Case "11"
                If Plans.Count = 0 Then Return "-1" & CR
                Return "AIZ11" & String.Concat(Plans.Select(Function(p) GS & p.Key & RS & p.Value.Settings(0))) & GS & EOT & CR
            Case "12"
                If CInt(Val(arg)) = 0 Then Plans.Clear() Else Plans.Remove(CInt(Val(arg)))
                Selected = Nothing
                Return ACK
        End Select
        Return BEL
    End Function

    ''' <summary>
    ''' AIZ127 ends an upload: the plan takes the first free number and the time of saving. The
    ''' instrument measures nothing, so the previous readings sent with AIZ2 (one per cell, row by
    ''' row) are kept as the plan's readings.
    ''' </summary>
    Private Function StorePlan() As String
        If Incoming Is Nothing OrElse Incoming.Settings(0) Is Nothing Then Return NAK
        Dim t As Date = Now
        Dim saved() As String = {t.ToString("HH"), t.ToString("mm"), t.ToString("ss"), t.ToString("dd"), t.ToString("MM"), t.ToString("yyyy")}
        Array.Copy(saved, 0, Incoming.Settings, 26, 6)
        Dim columns As Integer = CInt(Val(Incoming.Settings(22)))
        If (CInt(Val(Incoming.Settings(17))) And 1) = 0 OrElse columns < 1 Then columns = 1
        For i As Integer = 0 To Incoming.Previous.Count - 1
            If Incoming.Previous(i).Trim() <> "" Then
                Incoming.Readings.Add(String.Join(US, New String() {CStr(i Mod columns), CStr(i \ columns), Incoming.Previous(i).Trim(), "0", "0"}))
            End If
        Next
        Dim number As Integer = 1
        Do While Plans.ContainsKey(number)
            number += 1
        Loop
        Plans(number) = Incoming
        Incoming = Nothing
        Return ACK
    End Function

    ''' <summary>AIZ7/8/9: one RS group per record, then EOT in a group of its own; "-1" when there are none.</summary>
    Private Function PlanRecords(ByVal echo As String, ByVal records As List(Of String)) As String
        If records Is Nothing OrElse records.Count = 0 Then Return "-1" & CR
        Return echo & String.Concat(records.Select(Function(r) RS & r)) & RS & EOT & CR
    End Function

    ''' <summary>AIZ10/14/15: the labels in one RS group, split by US, no EOT (the next "6" gets an empty line).</summary>
    Private Function PlanLabels(ByVal echo As String, ByVal labels As List(Of String)) As String
        If labels Is Nothing OrElse labels.Count = 0 Then Return "-1" & CR
        Return echo & RS & String.Join(US, labels) & CR
    End Function

#End Region

End Class
