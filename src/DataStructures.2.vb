' Most regions pair a Get_ function, which fills a settings structure by sending one three-letter
' R-prefixed command per field through write_com with an empty argument and storing each reply as
' that field's Value, with a Write_ routine that sends stored values back using the matching
' W-prefixed command and drops each reply into dull. A structure returned by a Get_ function is
' meant to be passed to the Write_ routine of the same group, though some fields are only read and
' some are never read. Each routine except Write_Notes logs Start and End traces. Get_AWS,
' Get_AVG, Get_TCG, Get_VIDEO, Get_P_OP and Get_Notes catch errors and return what they have read
' so far. Get_AGC and Get_UTIL return a default structure on error, and the rest let exceptions
' reach the caller. Several writes also reset shared mode commands (WEN, WYM), so the order of
' Write_ calls matters.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Reflection.MethodBase
Partial Public Module DataStructures

#Region "AWS - Automatic weld Setup"

    ''' <summary>
    ''' Reads five AWS values, of which Write_AWS sends back only mode and Reference. If a read
    ''' fails, the Catch logs End and shows error 1013, then execution falls through to log End a
    ''' second time and return the structure with only the fields read before the failure filled in.
    ''' </summary>
    Private Function Get_AWS() As AWSType
        Dim Value As String
        Dim AWS As AWSType
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)
        Try
            AWS.AttFactor.Value = write_com("RAY", "")
            AWS.IndLevel.Value = write_com("RAX", "")
            AWS.IndRating.Value = write_com("RAZ", "")
            AWS.mode.Value = write_com("RAV", "")
            AWS.Reference.Value = write_com("RAW", "")
        Catch exp As Exception
            PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode & "1013 - Error Downloading AWS Data")
        End Try
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        Return AWS
    End Function

    ''' <summary>
    ''' Sends mode before Reference and ignores AttFactor, IndLevel and IndRating. There is no error
    ''' handling, so a failing write_com reaches the caller.
    ''' </summary>
    Private Sub Write_AWS(ByVal AWS As AWSType)
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)

        'write to meter
        dull = write_com("WAV", (AWS.mode.Value))
        dull = write_com("WAW", (AWS.Reference.Value))

        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
    End Sub

#End Region

#Region "AGC - Automatic Gain Control"

    Private Function Get_AGC() As AGCType
        Dim Value As String
        Dim AGC As AGCType
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)
        ' On an error the code jumps to Err. A message and the End trace are produced, and the function
        ' returns the default of AGCType instead of the fields already read.
        On Error GoTo Err

        AGC.mode.Value = write_com("RSF", "")

        AGC.height.Value = write_com("RSE", "")

        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        ' Returning here keeps the success path from falling into the Err block, which would
        ' otherwise show the error message after a good read.
        Return AGC
Err:
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        MsgBox("Error Downloading AGC Data")
    End Function

    ''' <summary>
    ''' Writes mode before height, the reverse of nothing in particular but the same order Get_AGC
    ''' reads them.
    ''' </summary>
    Private Sub Write_AGC(ByVal AGC As AGCType)
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)

        'write to meter
        dull = write_com("WSF", AGC.mode.Value)

        dull = write_com("WSE", (AGC.height.Value))
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
    End Sub

#End Region

#Region "AVG - DGS"

    ''' <summary>
    ''' InitialiseAVG runs first, so any field not read, whether because of the mode or an
    ''' exception, keeps its initial value instead of being empty.
    ''' </summary>
    Private Function Get_AVG() As AVGType
        Dim Value As String
        Dim TempString As String
        Dim AVG As AVGType
        Dim x As Short
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)
        InitialiseAVG(AVG)
        Try
            AVG.mode.Value = write_com("REN", "")
            ' Val turns the reply into a number, so "5" selects the full DGS read, while any other
            ' reply, including non-numeric text that Val reads as 0, reads only the two system
            ' gains.
            If Val(AVG.mode.Value) = 5 Then
                AVG.HoleRef.Value = write_com("REL", "")
                AVG.HoleType.Value = write_com("REM", "")
                AVG.MatdB.Value = write_com("REB", "")
                AVG.ERS.Value = write_com("REK", "")
                AVG.RefdB.Value = write_com("REC", "")
                AVG.TLoss.Value = write_com("RED", "")


                AVG.RefDis.Value = write_com("REP", "")
                AVG.AVGSens.Value = write_com("REQ", "")
                AVG.AVGRef.Value = write_com("RER", "")
                AVG.AVGSplitMode.Value = write_com("RES", "")
                AVG.ProbeFreq.Value = write_com("REF", "")
                AVG.testVelocity.Value = write_com("REJ", "")
                AVG.AvgCurveImage.IsValid = True
                AVG.Trigger.Value = write_com("REO", "")
                AVG.TCGRefGain.Value = write_com("RYG", "")
                AVG.TCGuserGain.Value = write_com("RYH", "")
                ' GetMinMaxWave fills the curve image from "AAC", and its result replaces the True
                ' set earlier, so IsValid reflects whether that wave was actually read.
                AVG.AvgCurveImage.IsValid = GetMinMaxWave(AVG.AvgCurveImage, "AAC")
                AVG.NFL.Value = write_com("REH", "")
                AVG.dVK.Value = write_com("REI", "")
                AVG.delay.Value = write_com("REE", "")
                AVG.Trigger.Value = write_com("REO", "")

            Else
                ' In other modes no curve is fetched, so the image is marked invalid for any code
                ' that displays it.
                AVG.AvgCurveImage.IsValid = False
            End If

            'always read
            AVG.SysGain.Value = write_com("RGN", "")
            AVG.SysRefGain.Value = write_com("RGR", "")

        Catch exp As Exception
            ' After a failure the structure is still returned, with fields read before the error
            ' holding meter values and the rest holding their InitialiseAVG values.
            PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode & "1012 - Error Downloading AVG Data")
        End Try
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        Return AVG
    End Function

    ''' <summary>
    ''' Nothing is sent unless the stored mode is 5. SysGain and SysRefGain are read by Get_AVG but
    ''' are not written in any mode.
    ''' </summary>
    Private Sub Write_AVG(ByVal AVG As AVGType)
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)

        'write to meter
        If Val(AVG.mode.Value) = 5 Then

            dull = write_com("WEK", (AVG.ERS.Value))
            dull = write_com("WEL", (AVG.HoleRef.Value))
            dull = write_com("WEM", (AVG.HoleType.Value))
            dull = write_com("WEB", (AVG.MatdB.Value))
            dull = write_com("WEC", (AVG.RefdB.Value))
            dull = write_com("WED", (AVG.TLoss.Value))

            dull = write_com("WYG", (AVG.TCGRefGain.Value))
            dull = write_com("WYH", (AVG.TCGuserGain.Value))
            dull = write_com("WEF", (AVG.ProbeFreq.Value))
            dull = write_com("WEJ", AVG.testVelocity.Value)
            dull = write_com("WES", (AVG.AVGSplitMode.Value))

            dull = write_com("WEH", (AVG.NFL.Value))
            dull = write_com("WEI", (AVG.dVK.Value))
            dull = write_com("WEE", (AVG.delay.Value))
            dull = write_com("WEO", (AVG.Trigger.Value))

            dull = write_com("WEQ", (AVG.AVGSens.Value))
            dull = write_com("WER", (AVG.AVGRef.Value))
            dull = write_com("WEP", (AVG.RefDis.Value))

            'Below is to trigger calculation of AVG curve
            dull = write_com("WEN", 0)
            dull = write_com("WEN", (AVG.mode.Value))

        End If

        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
    End Sub

#End Region

#Region "Beam - BEAM"

    ''' <summary>
    ''' Returns a default BEAType without contacting the meter, and Write_BEA sends nothing, so beam
    ''' settings are not transferred in either direction.
    ''' </summary>
    Function Get_BEA() As BEAType
        Dim BEA As BEAType
        Return BEA
    End Function

    Sub Write_BEA(ByVal BEA As BEAType)

    End Sub
#End Region

#Region "TCG"

    ''' <summary>
    ''' Curve select and mode are always read. GetCurvePoints then fills CurvesPoints for "TCG", and
    ''' its result decides whether the rest of the TCG data is read. The Boolean returned by
    ''' GetWaveArray is ignored, so the image stays marked valid whenever a curve exists.
    ''' </summary>
    Private Function Get_TCG() As TCGType
        Dim Value As String
        Dim TCG As TCGType
        Dim TempString As String
        Dim index As Short
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)
        InitialiseTCG(TCG)
        Try
            TCG.CurveSelect.Value = write_com("RYS", "")
            TCG.mode.Value = write_com("RYM", "")
            TCG.ValidTCG = GetCurvePoints(TCG.CurvesPoints, "TCG")
            If TCG.ValidTCG Then
                TCG.Range.Value = write_com("RYR", "")
                TCG.Delay.Value = write_com("RYD", "")
                TCG.TCGRefGain.Value = write_com("RYG", "")
                TCG.TCGUserGain.Value = write_com("RYH", "")
                TCG.TCGCurveImage.IsValid = True
                GetWaveArray(TCG.TCGCurveImage, "RYC")
            Else  'Supply dummy values if there is no TCG curve
                ' Range and delay become "-999" and the reference gain becomes "-" as
                ' placeholders. TCGUserGain keeps its InitialiseTCG value, and Write_TCG never
                ' sends any of these because it checks ValidTCG.
                TCG.Range.Value = "-999"
                TCG.Delay.Value = "-999"
                TCG.TCGRefGain.Value = "-"

                TCG.TCGCurveImage.IsValid = False
            End If
        Catch exp As Exception
            PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode & "3002 - Error Downloading TCG Data")
        End Try
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        Return TCG
    End Function

    ''' <summary>
    ''' Writes nothing when ValidTCG is False. Otherwise it writes 0 to WEN, the command Write_AVG
    ''' uses for the AVG mode, so running this after Write_AVG leaves that mode at 0. It then sends
    ''' the curve points first and mode and curve select last.
    ''' </summary>
    Private Sub Write_TCG(ByVal TCG As TCGType)
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)

        'write to meter
        If TCG.ValidTCG Then
            dull = write_com("WEN", 0)
            WriteCurvePoints(TCG.CurvesPoints, "TCG")
            dull = write_com("WYR", (TCG.Range.Value))
            dull = write_com("WYD", TCG.Delay.Value)
            dull = write_com("WYG", TCG.TCGRefGain.Value)
            dull = write_com("WYH", (TCG.TCGUserGain.Value))
            dull = write_com("WYM", (TCG.mode.Value))
            dull = write_com("WYS", (TCG.CurveSelect.Value))
        End If
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
    End Sub

#End Region

#Region "UTILITIES - Set Up"

    ''' <summary>
    ''' Reads four meter settings: alarm, click, smoothing and units.
    ''' </summary>
    Private Function Get_UTIL() As UTILType
        Dim Value As String
        Dim UTILS As UTILType

        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)
        ' As in Get_AGC, an error shows a message and returns the default UTILType.
        On Error GoTo Err

        'read on meter
        UTILS.Alarm.Value = write_com("RAA", "")
        UTILS.Click.Value = write_com("RCL", "")
        UTILS.Smooth.Value = write_com("RVS", "")
        UTILS.Units.Value = write_com("RUN", "")

        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        Return UTILS
Err:
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        MsgBox("Error Downloading UTIL Data")
    End Function

    Private Sub Write_UTIL(ByVal UTILS As UTILType)
        Dim Value As String
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)

        'write to meter
        dull = write_com("WAA", (UTILS.Alarm.Value))
        dull = write_com("WCL", (UTILS.Click.Value))

        dull = write_com("WVS", (UTILS.Smooth.Value))
        dull = write_com("WUN", (UTILS.Units.Value))
        ' These four commands are each sent 0. WYM and WEN are the TCG and AVG mode commands used
        ' by Write_TCG and Write_AVG, so calling Write_UTIL after either of those sets its mode
        ' back to 0.
        dull = write_com("WDM", 0)
        dull = write_com("WEV", 0)
        dull = write_com("WYM", 0)
        dull = write_com("WEN", 0)


        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
    End Sub

#End Region

#Region "VIDEO - Screen Controls"

    ''' <summary>
    ''' The error message here carries only code 1015, with no text. ScreenType is read but
    ''' Write_VIDEO does not send it back.
    ''' </summary>
    Private Function Get_VIDEO() As VIDEOType
        Dim Value As String
        Dim VIDEO As VIDEOType
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)
        Try
            VIDEO.ScreenType.Value = write_com("RVA", "")
            VIDEO.Brightness.Value = write_com("RVB", "")
            VIDEO.Colour.Value = write_com("RVC", "")
            VIDEO.mode.Value = write_com("RVD", "")
            VIDEO.Graticule.Value = write_com("RGT", "")
        Catch exp As Exception
            PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode & "1015")
        End Try
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        Return VIDEO
    End Function

    ''' <summary>
    ''' Sends brightness, colour, mode and graticule in that order.
    ''' </summary>
    Private Sub Write_VIDEO(ByVal VIDEO As VIDEOType)
        Dim Value As String
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)

        'write to meter
        dull = write_com("WVB", (VIDEO.Brightness.Value))
        dull = write_com("WVC", (VIDEO.Colour.Value))
        dull = write_com("WVD", (VIDEO.mode.Value))
        dull = write_com("WGT", (VIDEO.Graticule.Value))

        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
    End Sub

#End Region

#Region "P_OP - Print Out Data"

    ''' <summary>
    ''' All four print-out values read here are written back by Write_P_OP, in the same order.
    ''' </summary>
    Private Function Get_P_OP() As P_OPType
        Dim Value As String
        Dim P_OP As P_OPType
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)
        Try
            P_OP.mode.Value = write_com("RPO", "")
            P_OP.Output1.Value = write_com("ROA", "")
            P_OP.Output2.Value = write_com("ROB", "")
            P_OP.Trigger.Value = write_com("ROT", "")
        Catch exp As Exception
            PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode & "1016 - Error Downloading P_OP Data")
        End Try
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        Return P_OP
    End Function

    ''' <summary>
    ''' Has no error handling, so a failing write_com reaches the caller.
    ''' </summary>
    Private Sub Write_P_OP(ByVal P_OP As P_OPType)
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)
        ''write to meter
        dull = write_com("WPO", (P_OP.mode.Value))
        dull = write_com("WOA", (P_OP.Output1.Value))
        dull = write_com("WOB", (P_OP.Output2.Value))
        dull = write_com("WOT", (P_OP.Trigger.Value))
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
    End Sub

#End Region

#Region "Notes - Print Out Data"

    ''' <summary>
    ''' Reads five text fields. On error, the fields after the failing read are left empty.
    ''' </summary>
    Private Function Get_Notes() As NotesType
        Dim Value As String
        Dim Notes As NotesType

        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)

        Try
            Notes.Label.Value = write_com("RNL", "")
            Notes.Operator_Label.Value = write_com("RNO", "")
            Notes.Location.Value = write_com("RNC", "")
            Notes.Probe.Value = write_com("RNP", "")
            Notes.Notes.Value = write_com("RNN", "")
        Catch exp As Exception
            PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
            MsgBox(My.Resources.RS_ErrorCode & "1017 - Error Downloading Notes Data")
        End Try
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        Return Notes
    End Function

    ''' <summary>
    ''' Has no trace calls. Each empty field is replaced by spaces of a fixed width (Label 8,
    ''' Operator_Label 25, Location 25, Probe 25, Notes 75). Non-empty values are sent as they are,
    ''' without padding or truncation.
    ''' </summary>
    Private Sub Write_Notes(ByVal Notes As NotesType)
        'Need to clear out notes as fixed length so may contain old data

        If Notes.Label.Value = "" Then Notes.Label.Value = Space(8)
        If Notes.Operator_Label.Value = "" Then Notes.Operator_Label.Value = Space(25)
        If Notes.Location.Value = "" Then Notes.Location.Value = Space(25)
        If Notes.Probe.Value = "" Then Notes.Probe.Value = Space(25)
        If Notes.Notes.Value = "" Then Notes.Notes.Value = Space(75)

        ' Every field is first overwritten with spaces of its full width. For example, a
        ' three-character Label is written over eight spaces rather than over the previous label
        ' text.
        dull = write_com("WNL", Space(8))
        dull = write_com("WNO", Space(25))
        dull = write_com("WNC", Space(25))
        dull = write_com("WNP", Space(25))
        dull = write_com("WNN", Space(75))

        ''write to meter
        dull = write_com("WNL", Notes.Label.Value)
        dull = write_com("WNO", Notes.Operator_Label.Value)
        dull = write_com("WNC", Notes.Location.Value)
        dull = write_com("WNP", Notes.Probe.Value)
        dull = write_com("WNN", Notes.Notes.Value)
    End Sub

#End Region

#Region "API Setup"

    ''' <summary>
    ''' Has no error handling, so a failed read reaches the caller. DepthIndication is not read here
    ''' but Write_API sends it, so a structure from this function writes the default DepthIndication
    ''' value.
    ''' </summary>
    Private Function Get_API() As APIType
        Dim Value As String
        Dim API As APIType
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)

        'read on meter
        API.State.Value = write_com("RPA", "")
        API.KFactor.Value = write_com("RPC", "")
        API.DepthReference.Value = write_com("RPB", "")

        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        Return API
    End Function

    ''' <summary>
    ''' Sends State, DepthIndication, KFactor and DepthReference in that order.
    ''' </summary>
    Private Sub Write_API(ByVal API As APIType)
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)

        'write to meter
        dull = write_com("WPA", (API.State.Value))
        dull = write_com("WPE", API.DepthIndication.Value)
        dull = write_com("WPC", API.KFactor.Value)
        dull = write_com("WPB", API.DepthReference.Value)

        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
    End Sub

#End Region

#Region "User settings Setup"

    ''' <summary>
    ''' Reads the menu options and user key settings, with no error handling.
    ''' </summary>
    Private Function Get_User_Settings() As UsrsettingsType
        Dim UsrSet As UsrsettingsType
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)

        'read on meter
        UsrSet.MenuOptions.Value = write_com("RUZ", "")
        UsrSet.UserKeys.Value = write_com("RUU", "")

        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
        Return UsrSet
    End Function

    Private Sub Write_User_Settings(ByVal UsrSet As UsrsettingsType)
        PrintTraceWithFunctionName("Start", GetCurrentMethod.Name)
        'write to meter
        dull = write_com("WUZ", (UsrSet.MenuOptions.Value))
        dull = write_com("WUU", (UsrSet.UserKeys.Value))
        PrintTraceWithFunctionName("End", GetCurrentMethod.Name)
    End Sub

#End Region

End Module
