' Appends one B-Scan record to a text file as one "code,value" line per setting, grouped into
' blocks for panel, scan, gates, calibration, amplifier, transmitter, measurement, print,
' utilities, video, probe options and notes. A version header is written only when the file did
' not exist before this call, so repeated saves to the same path stack records one after another
' under a single header. All output goes through VB file number 1, which is opened in append mode
' and closed at the end.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic
Imports System.IO

Imports SpreadsheetGear
Imports VB = Microsoft.VisualBasic
Imports System.Numerics
Imports System.Windows.Forms

Partial Public Module DataStructures

#Region "File Utilities"
    ''' <summary>
    ''' Filepath is only read, never reassigned. The order of the Print calls fixes the order of
    ''' codes in each record, so any reader of the file depends on it.
    ''' </summary>
    Public Sub SaveBScanToTextFile(ByVal BScan As ZALNOTIX.DataStructures.T_BScanStore, ByRef Filepath As String)
        'Writes the B-Scan as text the file.  This file can grow to be quite large
        Dim Line As String
        Dim BarWidth As String
        Dim newfile As Boolean
        Dim words() As String
        Dim iword As Integer

        BarWidth = "1"
        'check if file exists
        newfile = False
        ' The existence check has to come before FileOpen, because opening in append mode creates
        ' a missing file and the header would then never be written.
        If Utils.FileExists(Filepath) = False Then newfile = True
        ' Each Print call writes its text unchanged, so every record line carries its own vbCrLf
        ' terminator.
        FileOpen(1, Filepath, OpenMode.Append)
        If newfile = True Then
            'add header text
            Print(1, "#LANSARA FILE - PrireTro" & String.Format(" - Version {0}", My.Application.Info.Version.ToString) & vbCrLf)
        End If

        'Panel info block
        Print(1, "BS," & Trim(Str(BScan.PanelID.Value)) & vbCrLf)
        ' Str formats a number with a leading space for non-negative values, so Trim removes it.
        ' For example, a model of 5 gives " 5" and then "MD,5".
        Print(1, "MD," & Trim(Str(BScan.Model.Value)) & vbCrLf)
        Print(1, "MF," & Trim(Str(BScan.SoftwareVer)) & vbCrLf)
        Print(1, "SE," & Trim(BScan.Serial.Value) & vbCrLf)

        'B-Scan info block
        Print(1, "BR," & Trim(BScan.BScanData.BarWidth) & vbCrLf)
        ' These values are passed straight to Trim without Str, so they are converted to strings
        ' by late binding under Option Strict Off.
        Print(1, "BP," & Trim(BScan.BScanData.BLOS) & vbCrLf)
        Print(1, "BO," & Trim(BScan.BScanData.BMode) & vbCrLf)
        Print(1, "BQ," & Trim(BScan.BScanData.BSpeed) & vbCrLf)
        Print(1, "BT," & Trim(BScan.BScanData.WaveData) & vbCrLf)

        'Gate A info block
        Print(1, "GA," & Trim(BScan.GATE(0).State.Value) & vbCrLf)
        ' Gate index 0 is written with the A codes (GA, SA, WA, LA) and index 1 with the B codes.
        Print(1, "SA," & Trim(BScan.GATE(0).Start.Value) & vbCrLf)
        Print(1, "WA," & Trim(BScan.GATE(0).Width.Value) & vbCrLf)
        Print(1, "LA," & Trim(BScan.GATE(0).Level.Value) & vbCrLf)
        'Gate B info block
        Print(1, "GB," & Trim(BScan.GATE(1).State.Value) & vbCrLf)
        Print(1, "SB," & Trim(BScan.GATE(1).Start.Value) & vbCrLf)
        Print(1, "WB," & Trim(BScan.GATE(1).Width.Value) & vbCrLf)
        Print(1, "LB," & Trim(BScan.GATE(1).Level.Value) & vbCrLf)

        'Calibration info
        Print(1, "RG," & Trim(BScan.CAL.Range.Value) & vbCrLf)
        Print(1, "TD," & Trim(BScan.CAL.Delay.Value) & vbCrLf)
        Print(1, "PZ," & Trim(BScan.CAL.Zero.Value) & vbCrLf)
        Print(1, "VL," & Trim(BScan.CAL.Velocity.Value) & vbCrLf)
        Print(1, "GN," & Trim(BScan.CAL.Gain.Value) & vbCrLf)
        Print(1, "GR," & Trim(BScan.CAL.RefGain.Value) & vbCrLf)

        'amp block
        Print(1, "FR," & Trim(BScan.AMP.Frequency.Value) & vbCrLf)
        Print(1, "DT," & Trim(BScan.AMP.Detector.Value) & vbCrLf)
        Print(1, "RJ," & Trim(BScan.AMP.Reject.Value) & vbCrLf)
        Print(1, "CT," & Trim(BScan.AMP.Contour.Value) & vbCrLf)
        Print(1, "FS," & Trim(BScan.AMP.FreqString.Value) & vbCrLf)

        'tx block
        Print(1, "TW," & Trim(BScan.TX.Width.Value) & vbCrLf)
        Print(1, "PD," & Trim(BScan.TX.Damping.Value) & vbCrLf)
        Print(1, "SD," & Trim(BScan.TX.mode.Value) & vbCrLf)
        Print(1, "PF," & Trim(BScan.TX.PRFMax.Value) & vbCrLf)
        Print(1, "PV," & Trim(BScan.TX.Volts.Value) & vbCrLf)
        Print(1, "PE," & Trim(BScan.TX.Edge.Value) & vbCrLf)

        'measurement block
        Print(1, "MM," & Trim(BScan.MEAS.mode.Value) & vbCrLf)
        Print(1, "MT," & Trim(BScan.MEAS.Trigger.Value) & vbCrLf)
        Print(1, "HD," & Trim(BScan.MEAS.Hud.Value) & vbCrLf)
        Print(1, "HS," & Trim(BScan.MEAS.Hud2.Value) & vbCrLf)
        Print(1, "TM," & Trim(BScan.MEAS.TMin.Value) & vbCrLf)
        Print(1, "BK," & Trim(BScan.MEAS.Blanking.Value) & vbCrLf)
        Print(1, "AG," & Trim(BScan.MEAS.Angle.Value) & vbCrLf)
        Print(1, "TH," & Trim(BScan.MEAS.Thick.Value) & vbCrLf)
        Print(1, "CD," & Trim(BScan.MEAS.Distance.Value) & vbCrLf)
        Print(1, "SH," & Trim(BScan.MEAS.height.Value) & vbCrLf)
        Print(1, "XO," & Trim(BScan.MEAS.Offset.Value) & vbCrLf)

        'print block
        Print(1, "PM," & Trim(BScan.PRNT.Formt.Value) & vbCrLf)

        'utilities block
        Print(1, "ZO," & Trim(BScan.A_CAL.DIST1.Value) & vbCrLf)
        ' ZO and ZT come from A_CAL, while the rest of this block comes from UTILS.
        Print(1, "ZT," & Trim(BScan.A_CAL.DIST2.Value) & vbCrLf)
        Print(1, "UN," & Trim(BScan.UTILS.Units.Value) & vbCrLf)
        Print(1, "CL," & Trim(BScan.UTILS.Click.Value) & vbCrLf)
        Print(1, "AA," & Trim(BScan.UTILS.Alarm.Value) & vbCrLf)
        Print(1, "VS," & Trim(BScan.UTILS.Smooth.Value) & vbCrLf)

        'video block
        Print(1, "VD," & Trim(BScan.VIDEO.mode.Value) & vbCrLf)
        Print(1, "VC," & Trim(BScan.VIDEO.Colour.Value) & vbCrLf)
        Print(1, "VB," & Trim(BScan.VIDEO.Brightness.Value) & vbCrLf)
        Print(1, "GT," & Trim(BScan.VIDEO.Graticule.Value) & vbCrLf)
        Print(1, "VA," & Trim(BScan.VIDEO.ScreenType.Value) & vbCrLf)

        'probe opt block
        Print(1, "PO," & Trim(BScan.P_OP.mode.Value) & vbCrLf)
        Print(1, "OA," & Trim(BScan.P_OP.Output1.Value) & vbCrLf)
        Print(1, "OB," & Trim(BScan.P_OP.Output2.Value) & vbCrLf)
        Print(1, "OT," & Trim(BScan.P_OP.Trigger.Value) & vbCrLf)

        'Notes block
        Line = ""
        ' Each note field is written on its own line, so a value containing a line break would
        ' split that record.
        Print(1, "NL," & Trim(BScan.Notes.Label.Value) & vbCrLf)
        Print(1, "NO," & Trim(BScan.Notes.Operator_Label.Value) & vbCrLf)
        Print(1, "NC," & Trim(BScan.Notes.Location.Value) & vbCrLf)
        Print(1, "NP," & Trim(BScan.Notes.Probe.Value) & vbCrLf)
        Print(1, "NN," & Trim(BScan.Notes.Notes.Value) & vbCrLf)
        ' Splitting the memo on vbCrLf gives one array element per memo line. A memo with no line
        ' break gives a single element.
        words = Microsoft.VisualBasic.Split(BScan.Notes.Memo.Value, vbCrLf)
        ' Only a multi-line memo is rewritten. A single-line memo is written as-is after "ME,".
        If UBound(words) > 0 Then
            For iword = 0 To UBound(words)
                ' Each piece gets vbCrLf appended before Trim, so the line break stays at the end
                ' of the piece. For example, "a" & vbCrLf & "b" becomes "a" & vbCrLf and "b" &
                ' vbCrLf.
                words(iword) = Trim(words(iword) & vbCrLf)
            Next iword
        End If
        ' Joining with commas makes a multi-line memo span several physical lines in the file. In
        ' the example above, the output is "ME,a" followed by a line starting ",b" and then a
        ' blank line.
        Print(1, "ME," & Join(words, ",") & vbCrLf)

        ' Closing file number 1 flushes the record and frees the number for the next call.
        FileClose(1)
    End Sub

#End Region

End Module
