' Appends one snapshot of an instrument settings structure to a plain text file as a series of
' tagged lines, mostly written as "TAG,value" followed by CRLF. The single method opens the path
' in append mode and writes a version header only when the file did not exist. It then writes
' fixed groups of settings in a set order and closes the file. Some groups are optional: the
' store-type lines depend on StoreType, waveform and curve images appear only when their IsValid
' flag is set, and the DAC, AVG and TCG blocks depend on their mode values. Array data is
' flattened into one line of comma-separated values after its tag.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Module DataStructures

    ''' <summary>
    ''' Writes one complete record for DFD to Filepath, after any records already in the file.
    ''' StoreType picks the leading identification lines, and Filepath is not changed even though it
    ''' is passed ByRef. File number 1 is hard-coded, so no other file may be open under that number
    ''' while this runs, or FileOpen fails.
    ''' </summary>
    Public Sub SaveToTextFile(ByVal DFD As DFDType, ByVal StoreType As Integer, ByRef Filepath As String)

        ' Working buffer for the comma-separated array lines; it is set to an empty string before
        ' each array is built, so its starting value never reaches the file.
        Dim MessAgeStr As String = "1"
        Dim NewFile As Boolean = False
        Dim count, index2, index3, count2 As Integer


        'Set up the New File Printing
        If Not Utils.FileExists(Filepath) Then NewFile = True
        FileOpen(1, Filepath, OpenMode.Append)

        'Test File
        If NewFile = True Then
            ' Print adds no line ending of its own, so this line and every record below append
            ' vbCrLf explicitly. The header is written once per file and ends with the application
            ' version.
            Print(1, "#LANSARA FILE - PrireTro" & _
                  String.Format(" - Version {0}", My.Application.Info.Version.ToString) + vbCrLf)
        End If

        'Create the File in Text Format
        Select Case StoreType
            ' Panel storage writes only the panel ID, and autolog storage adds the autolog
            ' timestamp line. Any other StoreType writes neither, so the record begins directly
            ' with MD.
            Case 0      'Panel Storage
                ' Str puts a leading space before non-negative numbers, which Trim removes; for
                ' example a panel ID of 12 becomes " 12" and then "12", giving "PS,12".
                Print(1, "PS," & VB.Trim(Str(DFD.PanelID.Value)) & vbCrLf)
            Case 1      'Autolog Storage
                Print(1, "AS," & VB.Trim(Str(DFD.PanelID.Value)) & vbCrLf)
                Print(1, "TS," & VB.Trim(DFD.AlogDate.Value) & vbCrLf)
        End Select

        ' MD and MF come from numeric values and go through Str; the other settings are text
        ' values that are only trimmed.
        Print(1, "MD," & VB.Trim(Str(DFD.Model.Value)) & vbCrLf)
        Print(1, "MF," & VB.Trim(Str(DFD.SoftwareVer)) & vbCrLf)
        Print(1, "SE," & VB.Trim(DFD.Serial.Value) & vbCrLf)
        Print(1, "RG," & VB.Trim(DFD.CAL.Range.Value) & vbCrLf)
        Print(1, "TD," & VB.Trim(DFD.CAL.Delay.Value) & vbCrLf)
        Print(1, "PZ," & VB.Trim(DFD.CAL.Zero.Value) & vbCrLf)
        Print(1, "VL," & VB.Trim(DFD.CAL.Velocity.Value) & vbCrLf)
        Print(1, "GN," & VB.Trim(DFD.CAL.Gain.Value) & vbCrLf)
        Print(1, "GR," & VB.Trim(DFD.CAL.RefGain.Value) & vbCrLf)
        Print(1, "FR," & VB.Trim(DFD.AMP.Frequency.Value) & vbCrLf)
        Print(1, "DT," & VB.Trim(DFD.AMP.Detector.Value) & vbCrLf)
        Print(1, "RJ," & VB.Trim(DFD.AMP.Reject.Value) & vbCrLf)
        Print(1, "CT," & VB.Trim(DFD.AMP.Contour.Value) & vbCrLf)
        Print(1, "FS," & VB.Trim(DFD.AMP.FreqString.Value) & vbCrLf)
        Print(1, "TW," & VB.Trim(DFD.TX.Width.Value) & vbCrLf)
        Print(1, "PD," & VB.Trim(DFD.TX.Damping.Value) & vbCrLf)
        Print(1, "SD," & VB.Trim(DFD.TX.mode.Value) & vbCrLf)
        Print(1, "PF," & VB.Trim(DFD.TX.PRFMax.Value) & vbCrLf)
        Print(1, "PV," & VB.Trim(DFD.TX.Volts.Value) & vbCrLf)
        Print(1, "PE," & VB.Trim(DFD.TX.Edge.Value) & vbCrLf)

        ' The waveform is written as 255 min/max pairs, indices 0 through 254, because the Do loop
        ' tests its exit after incrementing. Each pass adds ",min,max", so the buffer already
        ' begins with a comma and the tag is written as "WS" without one.
        If DFD.ALog.IsValid = True Then
            MessAgeStr = ""
            count = 0
            Do
                MessAgeStr = MessAgeStr & "," & VB.Trim(Str(DFD.ALog.minVals(count).Value & vbCrLf))
                MessAgeStr = MessAgeStr & "," & VB.Trim(Str(DFD.ALog.maxVals(count).Value & vbCrLf))
                count = count + 1
            Loop Until count = 255
            Print(1, "WS" & VB.Trim(MessAgeStr) & vbCrLf)
        End If

        Print(1, "GA," & VB.Trim(DFD.GATE(0).State.Value) & vbCrLf)
        Print(1, "SA," & VB.Trim(DFD.GATE(0).Start.Value) & vbCrLf)
        Print(1, "WA," & VB.Trim(DFD.GATE(0).Width.Value) & vbCrLf)
        Print(1, "LA," & VB.Trim(DFD.GATE(0).Level.Value) & vbCrLf)
        Print(1, "GB," & VB.Trim(DFD.GATE(1).State.Value) & vbCrLf)
        Print(1, "SB," & VB.Trim(DFD.GATE(1).Start.Value) & vbCrLf)
        Print(1, "WB," & VB.Trim(DFD.GATE(1).Width.Value) & vbCrLf)
        Print(1, "LB," & VB.Trim(DFD.GATE(1).Level.Value) & vbCrLf)
        Print(1, "GI," & VB.Trim(DFD.GATE(2).State.Value) & vbCrLf)
        Print(1, "SI," & VB.Trim(DFD.GATE(2).Start.Value) & vbCrLf)
        Print(1, "WI," & VB.Trim(DFD.GATE(2).Width.Value) & vbCrLf)
        Print(1, "LI," & VB.Trim(DFD.GATE(2).Level.Value) & vbCrLf)

        Print(1, "MM," & VB.Trim(DFD.MEAS.mode.Value) & vbCrLf)
        Print(1, "MT," & VB.Trim(DFD.MEAS.Trigger.Value) & vbCrLf)
        Print(1, "HD," & VB.Trim(DFD.MEAS.Hud.Value) & vbCrLf)
        Print(1, "HS," & VB.Trim(DFD.MEAS.Hud2.Value) & vbCrLf)
        Print(1, "TM," & VB.Trim(DFD.MEAS.TMin.Value) & vbCrLf)
        Print(1, "BK," & VB.Trim(DFD.MEAS.Blanking.Value) & vbCrLf)
        Print(1, "AG," & VB.Trim(DFD.MEAS.Angle.Value) & vbCrLf)
        Print(1, "TH," & VB.Trim(DFD.MEAS.Thick.Value) & vbCrLf)
        Print(1, "CD," & VB.Trim(DFD.MEAS.Distance.Value) & vbCrLf)
        Print(1, "SH," & VB.Trim(DFD.MEAS.height.Value) & vbCrLf)
        Print(1, "XO," & VB.Trim(DFD.MEAS.Offset.Value) & vbCrLf)
        Print(1, "FB," & VB.Trim(DFD.MEAS.F2FBlanking.Value) & vbCrLf)
        Print(1, "FC," & VB.Trim(DFD.MEAS.F2FMode.Value) & vbCrLf)
        Print(1, "DH," & VB.Trim(DFD.MEAS.HeightMode.Value) & vbCrLf)
        Print(1, "HM," & VB.Trim(DFD.MEAS.KHeightMode.Value) & vbCrLf)
        Print(1, "CM," & VB.Trim(DFD.MEAS.CSurfaceMode.Value) & vbCrLf)
        Print(1, "CR," & VB.Trim(DFD.MEAS.CSurfaceRadius.Value) & vbCrLf)

        Print(1, "PM," & VB.Trim(DFD.PRNT.Formt.Value) & vbCrLf)

        Print(1, "ZO," & VB.Trim(DFD.A_CAL.DIST1.Value) & vbCrLf)
        Print(1, "ZT," & VB.Trim(DFD.A_CAL.DIST2.Value) & vbCrLf)

        Print(1, "DM," & VB.Trim(DFD.DAC.mode.Value) & vbCrLf)     'Disp Curve Params
        ' Val returns 0 for empty or non-numeric text, so any mode that is not a number of at
        ' least 1 skips the whole DAC block, including its points and image.
        If Val(DFD.DAC.mode.Value) >= 1 Then
            Print(1, "CV," & VB.Trim(DFD.DAC.CurveSelect.Value) & vbCrLf)
            Print(1, "TR," & VB.Trim(DFD.DAC.Trigger.Value) & vbCrLf)
            Print(1, "DP," & VB.Trim(DFD.DAC.CurvesPoints.NumPoints.Value) & vbCrLf)
            Print(1, "DS," & VB.Trim(DFD.DAC.SplitDac.Value) & vbCrLf)
            MessAgeStr = ""


            ' Curve points are read from index 1 up to NumPoints. With NumPoints "2" the line
            ' becomes "RP,x1,y1,x2,y2"; with 0 the loop does not run and a bare "RP" line is
            ' written.
            For index2 = 1 To CInt(Val(DFD.DAC.CurvesPoints.NumPoints.Value))
                MessAgeStr = MessAgeStr & "," & DFD.DAC.CurvesPoints.CurveX(index2)
                MessAgeStr = MessAgeStr & "," & DFD.DAC.CurvesPoints.CurveY(index2)
            Next index2

            Print(1, "RP" & VB.Trim(MessAgeStr) & vbCrLf)
            Print(1, "DR," & VB.Trim(DFD.DAC.Range.Value) & vbCrLf)
            Print(1, "DD," & VB.Trim(DFD.DAC.Delay.Value) & vbCrLf)
            ' The DAC image holds 252 min/max pairs, indices 0 through 251, fewer than the 255
            ' pairs of the waveform above.
            If DFD.DAC.DacCurveImage.IsValid = True Then
                MessAgeStr = ""
                count = 0
                Do
                    MessAgeStr = MessAgeStr & "," & VB.Trim(Str(DFD.DAC.DacCurveImage.minVals(count).Value))
                    MessAgeStr = MessAgeStr & "," & VB.Trim(Str(DFD.DAC.DacCurveImage.maxVals(count).Value))
                    count = count + 1
                Loop Until count = 252
                Print(1, "DC" & VB.Trim(MessAgeStr) & vbCrLf)
            End If
            Print(1, "DB, " & VB.Trim(DFD.DAC.RefGain.Value) & vbCrLf)
        End If

        ' The AVG block is written only for mode 3 or 5; every other mode, including non-numeric
        ' text read as 0, leaves all of these tags out.
        If Val(DFD.AVG.mode.Value) = 3 Or Val(DFD.AVG.mode.Value) = 5 Then
            Print(1, "EN," & VB.Trim(DFD.AVG.mode.Value) & vbCrLf)
            Print(1, "EK," & VB.Trim(DFD.AVG.ERS.Value) & vbCrLf)
            Print(1, "EL," & VB.Trim(DFD.AVG.HoleRef.Value) & vbCrLf)
            Print(1, "EM," & VB.Trim(DFD.AVG.HoleType.Value) & vbCrLf)
            Print(1, "EB," & VB.Trim(DFD.AVG.MatdB.Value) & vbCrLf)
            Print(1, "PI," & VB.Trim(DFD.AVG.ProbeIndex.Value) & vbCrLf)
            Print(1, "PN," & VB.Trim(DFD.AVG.ProbeName.Value) & vbCrLf)
            Print(1, "EC," & VB.Trim(DFD.AVG.RefdB.Value) & vbCrLf)
            Print(1, "ED," & VB.Trim(DFD.AVG.TLoss.Value) & vbCrLf)
            Print(1, "EO," & VB.Trim(DFD.AVG.Trigger.Value) & vbCrLf)
            Print(1, "ES," & VB.Trim(DFD.AVG.AVGSplitMode.Value) & vbCrLf)

            ' The AVG image uses the same 252-pair layout as the DAC image and is written under
            ' the AC tag.
            If DFD.AVG.AvgCurveImage.IsValid = True Then
                MessAgeStr = ""
                count = 0
                Do
                    MessAgeStr = MessAgeStr & "," & VB.Trim(Str(DFD.AVG.AvgCurveImage.minVals(count).Value))
                    MessAgeStr = MessAgeStr & "," & VB.Trim(Str(DFD.AVG.AvgCurveImage.maxVals(count).Value))
                    count = count + 1
                Loop Until count = 252
                Print(1, "AC" & VB.Trim(MessAgeStr) & vbCrLf)

            End If
            Print(1, "EF," & VB.Trim(DFD.AVG.ProbeFreq.Value) & vbCrLf)
            Print(1, "EP," & VB.Trim(DFD.AVG.RefDis.Value) & vbCrLf)
            Print(1, "EJ," & VB.Trim(DFD.AVG.testVelocity.Value) & vbCrLf)
            Print(1, "EH," & VB.Trim(DFD.AVG.NFL.Value) & vbCrLf)
            Print(1, "EI," & VB.Trim(DFD.AVG.dVK.Value) & vbCrLf)
            Print(1, "EE," & VB.Trim(DFD.AVG.delay.Value) & vbCrLf)
            Print(1, "EQ," & VB.Trim(DFD.AVG.AVGSens.Value) & vbCrLf)
            Print(1, "ER," & VB.Trim(DFD.AVG.AVGRef.Value) & vbCrLf)
            Print(1, "YG," & VB.Trim(DFD.AVG.TCGRefGain.Value) & vbCrLf)
            Print(1, "YH," & VB.Trim(DFD.AVG.TCGuserGain.Value) & vbCrLf)

        End If

        Print(1, "SF," & VB.Trim(DFD.AGC.mode.Value) & vbCrLf)
        Print(1, "SGE," & VB.Trim(DFD.AGC.height.Value) & vbCrLf)
        Print(1, "YM," & VB.Trim(DFD.TCG.mode.Value) & vbCrLf)
        ' As with the DAC block, a TCG mode below 1 or a non-numeric mode omits the points, range,
        ' delay, image and gain lines.
        If Val(DFD.TCG.mode.Value) >= 1 Then
            Print(1, "YS," & VB.Trim(DFD.TCG.CurveSelect.Value) & vbCrLf)
            Print(1, "YF," & VB.Trim(DFD.TCG.CurvesPoints.NumPoints.Value) & vbCrLf)
            MessAgeStr = ""

            ' These points use the same 1-based layout as the DAC points and are written under YP.
            For index3 = 1 To CInt(Val(DFD.TCG.CurvesPoints.NumPoints.Value))
                MessAgeStr = MessAgeStr & "," & DFD.TCG.CurvesPoints.CurveX(index3)
                MessAgeStr = MessAgeStr & "," & DFD.TCG.CurvesPoints.CurveY(index3)
            Next index3
            Print(1, "YP" & VB.Trim(MessAgeStr) & vbCrLf)
            Print(1, "YR," & VB.Trim(DFD.TCG.Range.Value) & vbCrLf)
            Print(1, "YD," & VB.Trim(DFD.TCG.Delay.Value) & vbCrLf)
            ' The TCG image stores one value per index rather than a min/max pair, giving 255
            ' values for indices 0 through 254.
            If DFD.TCG.TCGCurveImage.IsValid = True Then
                MessAgeStr = ""
                count = 0
                Do
                    MessAgeStr = MessAgeStr & "," & VB.Trim(Str(DFD.TCG.TCGCurveImage.Values(count) & vbCrLf))
                    count = count + 1
                Loop Until count = 255
                Print(1, "YC" & VB.Trim(MessAgeStr) & vbCrLf)
            End If
            Print(1, "YG," & VB.Trim(DFD.TCG.TCGRefGain.Value) & vbCrLf)
            Print(1, "YH," & VB.Trim(DFD.TCG.TCGUserGain.Value) & vbCrLf)
        End If
        Print(1, "AV," & VB.Trim(DFD.AWS.mode.Value) & vbCrLf)
        Print(1, "AW," & VB.Trim(DFD.AWS.Reference.Value) & vbCrLf)
        Print(1, "AX," & VB.Trim(DFD.AWS.IndLevel.Value) & vbCrLf)
        Print(1, "AY," & VB.Trim(DFD.AWS.AttFactor.Value) & vbCrLf)
        Print(1, "AZ," & VB.Trim(DFD.AWS.IndRating.Value) & vbCrLf)

        Print(1, "PA," & VB.Trim(DFD.API.State.Value) & vbCrLf)
        Print(1, "PC," & VB.Trim(DFD.API.KFactor.Value) & vbCrLf)
        Print(1, "PB," & VB.Trim(DFD.API.DepthReference.Value) & vbCrLf)

        Print(1, "UN," & VB.Trim(DFD.UTILS.Units.Value) & vbCrLf)
        Print(1, "CL," & VB.Trim(DFD.UTILS.Click.Value) & vbCrLf)
        Print(1, "AA," & VB.Trim(DFD.UTILS.Alarm.Value) & vbCrLf)
        Print(1, "VS," & VB.Trim(DFD.UTILS.Smooth.Value) & vbCrLf)

        Print(1, "VD," & VB.Trim(DFD.VIDEO.mode.Value) & vbCrLf)
        Print(1, "VC," & VB.Trim(DFD.VIDEO.Colour.Value) & vbCrLf)
        Print(1, "VB," & VB.Trim(DFD.VIDEO.Brightness.Value) & vbCrLf)
        Print(1, "GT," & VB.Trim(DFD.VIDEO.Graticule.Value) & vbCrLf)
        Print(1, "VA," & VB.Trim(DFD.VIDEO.ScreenType.Value) & vbCrLf)
        Print(1, "PO," & VB.Trim(DFD.P_OP.mode.Value) & vbCrLf)
        Print(1, "OA," & VB.Trim(DFD.P_OP.Output1.Value) & vbCrLf)
        Print(1, "OB," & VB.Trim(DFD.P_OP.Output2.Value) & vbCrLf)
        Print(1, "OT," & VB.Trim(DFD.P_OP.Trigger.Value) & vbCrLf)
        Print(1, "UZ," & VB.Trim(DFD.UserSettings.MenuOptions.Value) & vbCrLf)
        Print(1, "UU," & VB.Trim(DFD.UserSettings.UserKeys.Value) & vbCrLf)
        MessAgeStr = ""

        Print(1, "NL," & VB.Trim(DFD.Notes.Label.Value) & vbCrLf)
        Print(1, "NO," & VB.Trim(DFD.Notes.Operator_Label.Value) & vbCrLf)
        Print(1, "NC," & VB.Trim(DFD.Notes.Location.Value) & vbCrLf)
        Print(1, "NP," & VB.Trim(DFD.Notes.Probe.Value) & vbCrLf)
        Print(1, "NN," & VB.Trim(DFD.Notes.Notes.Value) & vbCrLf)
        ' The memo is split at CRLF into an array whose pieces are later joined with commas after
        ' the ME tag; a memo with no line break yields a one-element array.
        Dim MescharS As String() = Split(DFD.Notes.Memo.Value, vbCrLf)

        ' UBound is 0 for a single-line memo, so that text is written as it stands. Only the
        ' pieces of a multi-line memo have CRLF appended and are then passed through Trim.
        If UBound(MescharS) > 0 Then
            For count2 = 0 To UBound(MescharS)
                MescharS(count2) = Trim(MescharS(count2) & vbCrLf)

            Next
        End If
        Print(1, "ME," & Join(MescharS, ",") & vbCrLf)

        ' Closing file number 1 ends the append and frees the number, which the next call needs
        ' because FileOpen uses the same fixed number.
        FileClose(1)


    End Sub

End Module
