' Parses one comma-separated settings line and stores its value into the Master_Struct passed by
' reference. The first field is a tag and the remaining fields are the value. Most tags copy the
' value into both the AlogPanel and BScan halves so both views hold the same instrument settings.
' The curve, DAC, AVG, TCG, gate-2 and similar tags fill only AlogPanel, and the B-tags fill only
' BScan. Some tags depend on earlier lines, such as point counts that must arrive before their
' point lists, so the order of lines matters.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Module DataStructures

    ''' <summary>
    ''' Returns True only for the section markers AS, PS and BS, which also set LineType and pass
    ''' the matching sub-structure to its initialiser. Every other tag writes into DFD and returns
    ''' False. LineType is ByRef and left untouched by non-marker lines, so it keeps the last
    ''' marker's value for as long as the caller passes the same variable. Unknown tags fall through
    ''' the Select with no effect.
    ''' </summary>
    Private Function TranslateLine(ByVal newStr As String, ByRef DFD As Master_Struct, ByRef LineType As Integer) As Boolean
        ' Stays False unless a section-marker case sets it, so the result reports only "a new
        ' section began".
        Dim retValue As Boolean = False
        Dim Ind, i As Integer
        Ind = 0

        ' An empty line exits with the Boolean default of False, and neither DFD nor LineType is
        ' touched.
        If newStr = "" Then Exit Function
        ' Split keeps empty fields, so "GN," yields two elements with an empty second one. No
        ' trimming is done, so a tag with surrounding spaces matches no case.
        Dim parts() As String = Split(newStr, ",")
        Dim K As Integer
        ' The user-key and menu-option values may themselves contain commas, so fields 2 onward
        ' are glued back onto field 1. For example, "UU,a,b,c" leaves parts(1) = "a,b,c". The test
        ' uses InStr, so any tag field containing UU or UZ is rejoined, and the later elements
        ' stay in the array unchanged.
        If InStr(parts(0), "UU") > 0 Or InStr(parts(0), "UZ") > 0 Then
            For K = 2 To parts.GetUpperBound(0)
                parts(1) = parts(1) & "," & parts(K)
            Next
        End If
        ' Applies only to lines of exactly two fields. An empty value becomes 0, which late
        ' binding under Option Strict Off stores as "0", so "GN," sets gain to "0". The five note
        ' tags are excluded so an empty note stays empty text.
        If parts.GetUpperBound(0) = 1 Then
            If Not (parts(0) = "NL") And Not (parts(0) = "NO") And Not (parts(0) = "NC") And Not (parts(0) = "NP") And Not (parts(0) = "NN") Then
                If parts(1) = "" Then parts(1) = 0
            End If
        End If

        ' parts(0) selects the destination. Most cases read only parts(1), while the curve and
        ' wave tags walk the whole array.
        Select Case parts(0)
            Case "AS"
                LineType = 1
                retValue = True
                ' The initialiser receives AlogPanel at the marker, so fields written by earlier
                ' lines in the same call sequence are subject to whatever it does. Field lines are
                ' meant to follow their marker.
                InitialiseDFDTypeStruct(DFD.AlogPanel)
            Case "PS"
                LineType = 1
                retValue = True
                InitialiseDFDTypeStruct(DFD.AlogPanel)
            Case "BS"
                LineType = 3
                retValue = True
                ' BS hands the BScan half to its own initialiser and sets LineType to 3 instead of
                ' 1.
                InitialiseDFDBscanStruct(DFD.BScan)
            Case "MD"
                DFD.AlogPanel.Model.Value = parts(1)
                DFD.BScan.Model.Value = parts(1)
            Case "MF"
                DFD.AlogPanel.SoftwareVer = parts(1)
                DFD.BScan.SoftwareVer = parts(1)
            Case "SE"
                DFD.AlogPanel.Serial.Value = parts(1)
                DFD.BScan.Serial.Value = parts(1)
            Case "TS"
                DFD.AlogPanel.AlogDate.Value = parts(1)
                DFD.BScan.AlogDate.Value = parts(1)
            Case "RG"
                DFD.AlogPanel.CAL.Range.Value = parts(1)
                DFD.BScan.CAL.Range.Value = parts(1)
            Case "TD"
                DFD.AlogPanel.CAL.Delay.Value = parts(1)
                DFD.BScan.CAL.Delay.Value = parts(1)
            Case "PZ"
                DFD.AlogPanel.CAL.Zero.Value = parts(1)
                DFD.BScan.CAL.Zero.Value = parts(1)
            Case "VL"
                DFD.AlogPanel.CAL.Velocity.Value = parts(1)
                DFD.BScan.CAL.Velocity.Value = parts(1)
            ' Gain also feeds the DAC user gain and AVG system gain, so those modes start from the
            ' calibrated gain without separate lines.
            Case "GN"
                DFD.AlogPanel.CAL.Gain.Value = parts(1)
                DFD.BScan.CAL.Gain.Value = parts(1)
                DFD.AlogPanel.DAC.SysUserGain.Value = parts(1)
                DFD.AlogPanel.AVG.SysGain.Value = parts(1)
            ' The reference gain is copied the same way, into CAL of both halves and into the DAC
            ' and AVG reference-gain fields.
            Case "GR"
                DFD.AlogPanel.CAL.RefGain.Value = parts(1)
                DFD.BScan.CAL.RefGain.Value = parts(1)
                DFD.AlogPanel.DAC.SysRefGain.Value = parts(1)
                DFD.AlogPanel.AVG.SysRefGain.Value = parts(1)
            Case "CT"
                DFD.AlogPanel.AMP.Contour.Value = parts(1)
                DFD.BScan.AMP.Contour.Value = parts(1)
            Case "DT"
                DFD.AlogPanel.AMP.Detector.Value = parts(1)
                DFD.BScan.AMP.Detector.Value = parts(1)
            Case "FR"
                DFD.AlogPanel.AMP.Frequency.Value = parts(1)
                DFD.BScan.AMP.Frequency.Value = parts(1)
            Case "RJ"
                DFD.AlogPanel.AMP.Reject.Value = parts(1)
                DFD.BScan.AMP.Reject.Value = parts(1)
            Case "FS"
                DFD.AlogPanel.AMP.FreqString.Value = parts(1)
                DFD.BScan.AMP.FreqString.Value = parts(1)
            Case "TW"
                DFD.AlogPanel.TX.Width.Value = parts(1)
                DFD.BScan.TX.Width.Value = parts(1)
            Case "PD"
                DFD.AlogPanel.TX.Damping.Value = parts(1)
                DFD.BScan.TX.Damping.Value = parts(1)
            Case "SD"
                DFD.AlogPanel.TX.mode.Value = parts(1)
                DFD.BScan.TX.mode.Value = parts(1)
            Case "PF"
                DFD.AlogPanel.TX.PRFMax.Value = parts(1)
                DFD.BScan.TX.PRFMax.Value = parts(1)
            Case "PV"
                DFD.AlogPanel.TX.Volts.Value = parts(1)
                DFD.BScan.TX.Volts.Value = parts(1)
            Case "PE"
                DFD.AlogPanel.TX.Edge.Value = parts(1)
                DFD.BScan.TX.Edge.Value = parts(1)
            ' Tags ending in A address gate index 0 and tags ending in B address index 1, in both
            ' halves. The I-tags below address index 2 in AlogPanel only.
            Case "GA"
                DFD.AlogPanel.GATE(0).State.Value = parts(1)
                DFD.BScan.GATE(0).State.Value = parts(1)
            Case "SA"
                DFD.AlogPanel.GATE(0).Start.Value = parts(1)
                DFD.BScan.GATE(0).Start.Value = parts(1)
            Case "WA"
                DFD.AlogPanel.GATE(0).Width.Value = parts(1)
                DFD.BScan.GATE(0).Width.Value = parts(1)
            Case "LA"
                DFD.AlogPanel.GATE(0).Level.Value = parts(1)
                DFD.BScan.GATE(0).Level.Value = parts(1)
            Case "GB"
                DFD.AlogPanel.GATE(1).State.Value = parts(1)
                DFD.BScan.GATE(1).State.Value = parts(1)
            Case "SB"
                DFD.AlogPanel.GATE(1).Start.Value = parts(1)
                DFD.BScan.GATE(1).Start.Value = parts(1)
            Case "WB"
                DFD.AlogPanel.GATE(1).Width.Value = parts(1)
                DFD.BScan.GATE(1).Width.Value = parts(1)
            Case "LB"
                DFD.AlogPanel.GATE(1).Level.Value = parts(1)
                DFD.BScan.GATE(1).Level.Value = parts(1)
            Case "GI"
                DFD.AlogPanel.GATE(2).State.Value = parts(1)
            Case "SI"
                DFD.AlogPanel.GATE(2).Start.Value = parts(1)
            Case "WI"
                DFD.AlogPanel.GATE(2).Width.Value = parts(1)
            Case "LI"
                DFD.AlogPanel.GATE(2).Level.Value = parts(1)
            Case "DH"
                DFD.AlogPanel.MEAS.HeightMode.Value = parts(1)
            Case "HM"
                DFD.AlogPanel.MEAS.KHeightMode.Value = parts(1)
            Case "MM"
                DFD.AlogPanel.MEAS.mode.Value = parts(1)
                DFD.BScan.MEAS.mode.Value = parts(1)
            Case "MT"
                DFD.AlogPanel.MEAS.Trigger.Value = parts(1)
                DFD.BScan.MEAS.Trigger.Value = parts(1)
            Case "HD"
                DFD.AlogPanel.MEAS.Hud.Value = parts(1)
                DFD.BScan.MEAS.Hud.Value = parts(1)
            Case "HS"
                DFD.AlogPanel.MEAS.Hud2.Value = parts(1)
                DFD.BScan.MEAS.Hud2.Value = parts(1)
            Case "TM"
                DFD.AlogPanel.MEAS.TMin.Value = parts(1)
                DFD.BScan.MEAS.TMin.Value = parts(1)
            Case "BK"
                DFD.AlogPanel.MEAS.Blanking.Value = parts(1)
                DFD.BScan.MEAS.Blanking.Value = parts(1)
            Case "AG"
                DFD.AlogPanel.MEAS.Angle.Value = parts(1)
                DFD.BScan.MEAS.Angle.Value = parts(1)
            Case "TH"
                DFD.AlogPanel.MEAS.Thick.Value = parts(1)
                DFD.BScan.MEAS.Thick.Value = parts(1)
            Case "CD"
                DFD.AlogPanel.MEAS.Distance.Value = parts(1)
                DFD.BScan.MEAS.Distance.Value = parts(1)
            Case "SH"
                DFD.AlogPanel.MEAS.height.Value = parts(1)
                DFD.BScan.MEAS.height.Value = parts(1)
            Case "XO"
                DFD.AlogPanel.MEAS.Offset.Value = parts(1)
                DFD.BScan.MEAS.Offset.Value = parts(1)
            Case "FB"
                DFD.AlogPanel.MEAS.F2FBlanking.Value = parts(1)
                DFD.BScan.MEAS.F2FBlanking.Value = parts(1)
            Case "FC"
                DFD.AlogPanel.MEAS.F2FMode.Value = parts(1)
                DFD.BScan.MEAS.F2FMode.Value = parts(1)
            Case "CM"
                DFD.AlogPanel.MEAS.CSurfaceMode.Value = parts(1)
                DFD.BScan.MEAS.CSurfaceMode.Value = parts(1)
            Case "CR"
                DFD.AlogPanel.MEAS.CSurfaceRadius.Value = parts(1)
                DFD.BScan.MEAS.CSurfaceRadius.Value = parts(1)
            Case "FB"
                DFD.AlogPanel.MEAS.F2FBlanking.Value = parts(1)
                DFD.BScan.MEAS.F2FBlanking.Value = parts(1)
            Case "FC"
                DFD.AlogPanel.MEAS.F2FMode.Value = parts(1)
                DFD.BScan.MEAS.F2FMode.Value = parts(1)
            Case "PM"
                DFD.AlogPanel.PRNT.Formt.Value = parts(1)
                DFD.BScan.PRNT.Formt.Value = parts(1)
            Case "ZO"
                DFD.AlogPanel.A_CAL.DIST1.Value = parts(1)
                DFD.BScan.A_CAL.DIST1.Value = parts(1)
            Case "ZT"
                DFD.AlogPanel.A_CAL.DIST2.Value = parts(1)
                DFD.BScan.A_CAL.DIST2.Value = parts(1)
            ' ValidDAC is True only when the raw text is exactly "2". Values such as " 2" or "2.0"
            ' give False even though they read as the number 2.
            Case "DM"
                DFD.AlogPanel.DAC.mode.Value = parts(1)
                If parts(1) = "2" Then
                    DFD.AlogPanel.DAC.ValidDAC = True
                Else
                    DFD.AlogPanel.DAC.ValidDAC = False
                End If
            Case "CV"
                DFD.AlogPanel.DAC.CurveSelect.Value = parts(1)
            Case "TR"
                DFD.AlogPanel.DAC.Trigger.Value = parts(1)
            Case "DP"
                DFD.AlogPanel.DAC.CurvesPoints.NumPoints.Value = parts(1)
            Case "DS"
                DFD.AlogPanel.DAC.SplitDac.Value = parts(1)
            ' Reads X,Y pairs from parts(1) onward into 1-based curve slots. The loop count comes
            ' from NumPoints, so a DP line must come before RP. Example: NumPoints "3" and
            ' "RP,10,20,30,40" give UBound 4. I=1 stores 10,20 and J becomes 3. I=2 stores 30,40
            ' and J becomes 5. I=3 then exits because 6 > 4.
            Case "RP"
                Dim J As Integer
                J = 1
                For I = 1 To Val(DFD.AlogPanel.DAC.CurvesPoints.NumPoints.Value)
                    ' OrElse short-circuits, so the loop stops at the first array limit or when
                    ' fewer than two fields remain, and no index is read out of range.
                    If I > UBound(DFD.AlogPanel.DAC.CurvesPoints.CurveX) OrElse I > UBound(DFD.AlogPanel.DAC.CurvesPoints.CurveY) OrElse J + 1 > UBound(parts) Then Exit For
                    DFD.AlogPanel.DAC.CurvesPoints.CurveX(I) = parts(J)
                    J = J + 1
                    DFD.AlogPanel.DAC.CurvesPoints.CurveY(I) = parts(J)
                    J = J + 1
                Next
            Case "DR"
                DFD.AlogPanel.DAC.Range.Value = parts(1)
            Case "DD"
                DFD.AlogPanel.DAC.Delay.Value = parts(1)
            Case "DB"
                DFD.AlogPanel.DAC.RefGain.Value = parts(1)
            ' Fills up to 252 min/max pairs at indexes 0–251, taking fields two at a time.
            ' Example: "DC,1,2" sets minVals(0)=1 and maxVals(0)=2, then exits because J+1=4 > 2.
            ' IsValid becomes True even when no pair was present.
            Case "DC"
                Dim J As Integer
                J = 1
                For I = 0 To 251
                    If J + 1 > UBound(parts) Then Exit For
                    DFD.AlogPanel.DAC.DacCurveImage.minVals(I).Value = parts(J)
                    J = J + 1
                    DFD.AlogPanel.DAC.DacCurveImage.maxVals(I).Value = parts(J)
                    J = J + 1
                Next
                DFD.AlogPanel.DAC.DacCurveImage.IsValid = True
            Case "EN"
                DFD.AlogPanel.AVG.mode.Value = parts(1)
            Case "EK"
                DFD.AlogPanel.AVG.ERS.Value = parts(1)
            Case "EL"
                DFD.AlogPanel.AVG.HoleRef.Value = parts(1)
            Case "EM"
                DFD.AlogPanel.AVG.HoleType.Value = parts(1)
            Case "EB"
                DFD.AlogPanel.AVG.MatdB.Value = parts(1)
            Case "PI"
                DFD.AlogPanel.AVG.ProbeIndex.Value = parts(1)
            Case "PN"
                DFD.AlogPanel.AVG.ProbeName.Value = parts(1)
            Case "EC"
                DFD.AlogPanel.AVG.RefdB.Value = parts(1)
            Case "ED"
                DFD.AlogPanel.AVG.TLoss.Value = parts(1)
            ' Uses the same pairing and 252-entry limit as DC, but fills the AVG curve image.
            Case "AC"
                Dim J As Integer
                J = 1
                For I = 0 To 251
                    If J + 1 > UBound(parts) Then Exit For
                    DFD.AlogPanel.AVG.AvgCurveImage.minVals(I).Value = parts(J)
                    J = J + 1
                    DFD.AlogPanel.AVG.AvgCurveImage.maxVals(I).Value = parts(J)
                    J = J + 1
                Next
                DFD.AlogPanel.AVG.AvgCurveImage.IsValid = True
            Case "EF"
                DFD.AlogPanel.AVG.ProbeFreq.Value = parts(1)
            Case "EP"
                DFD.AlogPanel.AVG.RefDis.Value = parts(1)
            Case "EJ"
                DFD.AlogPanel.AVG.testVelocity.Value = parts(1)
            Case "EO"
                DFD.AlogPanel.AVG.Trigger.Value = parts(1)
            Case "EH"
                DFD.AlogPanel.AVG.NFL.Value = parts(1)
            Case "EI"
                DFD.AlogPanel.AVG.dVK.Value = parts(1)
            Case "ES"
                DFD.AlogPanel.AVG.AVGSplitMode.Value = parts(1)
            Case "EE"
                DFD.AlogPanel.AVG.delay.Value = parts(1)
            Case "EQ"
                DFD.AlogPanel.AVG.AVGSens.Value = parts(1)
            Case "ER"
                DFD.AlogPanel.AVG.AVGRef.Value = parts(1)
            ' The TCG gains are mirrored into the AVG structure so both modes share them.
            Case "YG"
                DFD.AlogPanel.TCG.TCGRefGain.Value = parts(1)
                DFD.AlogPanel.AVG.TCGRefGain.Value = parts(1)
            Case "YH"
                DFD.AlogPanel.TCG.TCGUserGain.Value = parts(1)
                DFD.AlogPanel.AVG.TCGuserGain.Value = parts(1)
            Case "SF"
                DFD.AlogPanel.AGC.mode.Value = parts(1)
            ' This tag has three letters, unlike the others.
            Case "SGE"
                DFD.AlogPanel.AGC.height.Value = parts(1)
            ' Setting the TCG mode clears ValidTCG. Only a later YP line sets it again, so a YM
            ' that follows YP leaves the curve marked invalid.
            Case "YM"
                DFD.AlogPanel.TCG.mode.Value = parts(1)
                DFD.AlogPanel.TCG.ValidTCG = False
            Case "YS"
                DFD.AlogPanel.TCG.CurveSelect.Value = parts(1)
            Case "YF"
                DFD.AlogPanel.TCG.CurvesPoints.NumPoints.Value = parts(1)
            ' Pairs are read as in RP but bounded by the TCG NumPoints, so YF must precede YP.
            ' ValidTCG is set True even if the loop stored nothing.
            Case "YP"
                Dim J As Integer
                J = 1
                For I = 1 To Val(DFD.AlogPanel.TCG.CurvesPoints.NumPoints.Value)
                    If I > UBound(DFD.AlogPanel.TCG.CurvesPoints.CurveX) OrElse I > UBound(DFD.AlogPanel.TCG.CurvesPoints.CurveY) OrElse J + 1 > UBound(parts) Then Exit For
                    DFD.AlogPanel.TCG.CurvesPoints.CurveX(I) = parts(J)
                    J = J + 1
                    DFD.AlogPanel.TCG.CurvesPoints.CurveY(I) = parts(J)
                    J = J + 1
                Next
                DFD.AlogPanel.TCG.ValidTCG = True

            Case "YR"
                DFD.AlogPanel.TCG.Range.Value = parts(1)
            Case "YD"
                DFD.AlogPanel.TCG.Delay.Value = parts(1)
            ' Unlike the paired images, each field is a single value. parts(I+1) goes to Values(I)
            ' for up to 255 entries. Example: "YC,5,6" stores 5 and 6 at indexes 0 and 1, then
            ' stops at I=2 because 3 > 2.
            Case "YC"
                Dim J As Integer
                J = 1
                For I = 0 To 254
                    If I + 1 > UBound(parts) Then Exit For
                    DFD.AlogPanel.TCG.TCGCurveImage.Values(I) = parts(I + 1)
                Next
                DFD.AlogPanel.TCG.TCGCurveImage.IsValid = True
            Case "YB"
                DFD.AlogPanel.BEA.StartPos.Value = parts(1)
            Case "YA"
                DFD.AlogPanel.BEA.Attenuation.Value = parts(1)
            Case "YT"
                DFD.AlogPanel.BEA.mode.Value = parts(1)
            Case "AV"
                DFD.AlogPanel.AWS.mode.Value = parts(1)
            Case "AW"
                DFD.AlogPanel.AWS.Reference.Value = parts(1)
            Case "AX"
                DFD.AlogPanel.AWS.IndLevel.Value = parts(1)
            Case "AY"
                DFD.AlogPanel.AWS.AttFactor.Value = parts(1)
            Case "AZ"
                DFD.AlogPanel.AWS.IndRating.Value = parts(1)
            Case "UN"
                DFD.AlogPanel.UTILS.Units.Value = parts(1)
                DFD.BScan.UTILS.Units.Value = parts(1)
            Case "CL"
                DFD.AlogPanel.UTILS.Click.Value = parts(1)
                DFD.BScan.UTILS.Click.Value = parts(1)
            Case "AA"
                DFD.AlogPanel.UTILS.Alarm.Value = parts(1)
                DFD.BScan.UTILS.Alarm.Value = parts(1)
            Case "VS"
                DFD.AlogPanel.UTILS.Smooth.Value = parts(1)
                DFD.BScan.UTILS.Smooth.Value = parts(1)
            Case "VD"
                DFD.AlogPanel.VIDEO.mode.Value = parts(1)
                DFD.BScan.VIDEO.mode.Value = parts(1)
            Case "VC"
                DFD.AlogPanel.VIDEO.Colour.Value = parts(1)
                DFD.BScan.VIDEO.Colour.Value = parts(1)
            Case "VB"
                DFD.AlogPanel.VIDEO.Brightness.Value = parts(1)
                DFD.BScan.VIDEO.Brightness.Value = parts(1)
            Case "GT"
                DFD.AlogPanel.VIDEO.Graticule.Value = parts(1)
                DFD.BScan.VIDEO.Graticule.Value = parts(1)
            Case "VA"
                DFD.AlogPanel.VIDEO.ScreenType.Value = parts(1)
                DFD.BScan.VIDEO.ScreenType.Value = parts(1)
            Case "PO"
                DFD.AlogPanel.P_OP.mode.Value = parts(1)
                DFD.BScan.P_OP.mode.Value = parts(1)
            Case "OA"
                DFD.AlogPanel.P_OP.Output1.Value = parts(1)
                DFD.BScan.P_OP.Output1.Value = parts(1)
            Case "OB"
                DFD.AlogPanel.P_OP.Output2.Value = parts(1)
                DFD.BScan.P_OP.Output2.Value = parts(1)
            Case "OT"
                DFD.AlogPanel.P_OP.Trigger.Value = parts(1)
                DFD.BScan.P_OP.Trigger.Value = parts(1)
            ' The A-log trace is stored as up to 255 min/max pairs at indexes 0–254, using the
            ' same two-field stepping as DC.
            Case "WS"
                Dim J As Integer
                J = 1
                For I = 0 To 254
                    If J + 1 > UBound(parts) Then Exit For
                    DFD.AlogPanel.ALog.minVals(I).Value = parts(J)
                    J = J + 1
                    DFD.AlogPanel.ALog.maxVals(I).Value = parts(J)
                    J = J + 1
                Next
                DFD.AlogPanel.ALog.IsValid = True
            ' Receives the comma-rejoined value built at the top, so the full list survives in one
            ' field.
            Case "UZ"
                DFD.AlogPanel.UserSettings.MenuOptions.Value = parts(1)
                DFD.BScan.UserSettings.MenuOptions.Value = parts(1)
            Case "UU"
                DFD.AlogPanel.UserSettings.UserKeys.Value = parts(1)
                DFD.BScan.UserSettings.UserKeys.Value = parts(1)
            ' Note tags were skipped by the empty-to-zero rule, so an empty label is stored as
            ' empty text.
            Case "NL"
                DFD.AlogPanel.Notes.Label.Value = parts(1)
                DFD.BScan.Notes.Label.Value = parts(1)
            Case "NO"
                DFD.AlogPanel.Notes.Operator_Label.Value = parts(1)
                DFD.BScan.Notes.Operator_Label.Value = parts(1)
            Case "NC"
                DFD.AlogPanel.Notes.Location.Value = parts(1)
                DFD.BScan.Notes.Location.Value = parts(1)
            Case "NP"
                DFD.AlogPanel.Notes.Probe.Value = parts(1)
                DFD.BScan.Notes.Probe.Value = parts(1)
            Case "NN"
                DFD.AlogPanel.Notes.Notes.Value = parts(1)
                DFD.BScan.Notes.Notes.Value = parts(1)
            ' Shifts every field left by one to drop the tag and blanks the old position each
            ' step, then joins with CRLF so each comma-separated field becomes a memo line.
            ' Example: "ME,a,b" becomes {"a","b",""} and so "a" CRLF "b" CRLF, with a trailing
            ' line break from the blanked last element. A line with no fields after ME leaves the
            ' memo unchanged.
            Case "ME"
                If UBound(parts) > 0 Then
                    For Ind = 1 To UBound(parts)
                        parts(Ind - 1) = parts(Ind)
                        parts(Ind) = ""
                    Next
                    DFD.AlogPanel.Notes.Memo.Value = Join(parts, vbCrLf)
                    DFD.BScan.Notes.Memo.Value = Join(parts, vbCrLf)
                End If
            ' Rebuilds the wave data from up to 250 fields, adding a comma after each field while
            ' i < 250. A short line therefore ends with a comma: "BT,7,8" gives "7,8,". A line
            ' with 250 or more fields stops after field 250 with no trailing comma.
            Case "BT"
                DFD.BScan.BScanData.WaveData = ""
                For i = 1 To 250
                    If i > UBound(parts) Then Exit For
                    DFD.BScan.BScanData.WaveData = DFD.BScan.BScanData.WaveData & parts(i)
                    If i < 250 Then
                        DFD.BScan.BScanData.WaveData = DFD.BScan.BScanData.WaveData & ","
                    End If
                Next
            ' Ind is still 0 here because only the ME case changes it, so these B-tags read
            ' parts(1).
            Case "BR"
                DFD.BScan.BScanData.BarWidth = parts(Ind + 1)
            Case "BP"
                DFD.BScan.BScanData.BLOS = parts(Ind + 1)
            Case "BO"
                DFD.BScan.BScanData.BMode = parts(Ind + 1)
            Case "BQ"
                DFD.BScan.BScanData.BSpeed = parts(Ind + 1)
        End Select

        ' Reached by every line that got past the empty check, including unrecognised tags, which
        ' return False.
        Return retValue
    End Function

End Module
