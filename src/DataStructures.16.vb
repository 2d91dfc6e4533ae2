' Declares the value types that hold one instrument's settings as tag/value text pairs (DFDType
' and its sections), stored B-scans, and inspection plans whose readings and calibrations sit in
' row-by-column grids, plus helpers that read, convert and reset them. GetSoftwareVersion and
' LeadingNumber cut a version such as "V 5.22G2D2" down to "5.22", which CheckRP returns when
' present. ConvertDACPoints compares the panel's reported version with the record's SoftwareVer
' and rewrites DAC curve points in the shared DFD array, then calls Write_CAL.
' Redimention_InspectionPlans sizes and clears the shared InspectionPlans array and calls
' ReInitialise_InspectionPlan_Settings for defaults. ReInitialise_Reading must run before readings
' are written, because it creates the per-cell arrays that writers such as Random_Populate_Reading
' index directly.
Partial Public Module DataStructures



    Public Structure AGCType
        Dim mode As DFDItemType
        Dim height As DFDItemType
    End Structure

    Public Structure AMPType
        Dim Frequency As DFDItemType
        Dim FreqString As DFDItemType
        Dim Detector As DFDItemType
        Dim Reject As DFDItemType
        Dim Contour As DFDItemType
    End Structure

    Public Structure APIType
        Dim State As DFDItemType
        Dim DepthIndication As DFDItemType
        Dim KFactor As DFDItemType
        Dim DepthReference As DFDItemType
    End Structure

    Public Structure AVGType
        Dim mode As DFDItemType
        Dim ProbeName As DFDItemType
        Dim ProbeIndex As DFDItemType
        Dim ProbeFreq As DFDItemType
        Dim testVelocity As DFDItemType
        Dim MatdB As DFDItemType
        Dim RefdB As DFDItemType
        Dim TLoss As DFDItemType
        Dim ERS As DFDItemType
        Dim HoleRef As DFDItemType
        Dim HoleType As DFDItemType
        Dim RefDis As DFDItemType
        Dim AVGSens As DFDItemType
        Dim AVGRef As DFDItemType
        Dim AVGSplitMode As DFDItemType
        Dim TCGRefGain As DFDItemType
        Dim TCGuserGain As DFDItemType
        Dim SysGain As DFDItemType
        Dim SysRefGain As DFDItemType
        Dim Trigger As DFDItemType
        Dim AvgCurveImage As MinMaxCurveImageType
        Dim NFL As DFDItemType
        Dim dVK As DFDItemType
        Dim delay As DFDItemType
    End Structure

    Public Structure AWSType
        Dim mode As DFDItemType
        Dim Reference As DFDItemType
        Dim IndLevel As DFDItemType
        Dim AttFactor As DFDItemType
        Dim IndRating As DFDItemType
    End Structure

    Public Structure A_CALType
        Dim DIST1 As DFDItemType
        Dim DIST2 As DFDItemType
    End Structure

    Public Structure BEAType
        Dim mode As DFDItemType
        Dim StartPos As DFDItemType
        Dim Attenuation As DFDItemType
    End Structure

    Public Structure CALType
        Dim Zero As DFDItemType
        Dim Velocity As DFDItemType
        Dim Range As DFDItemType
        Dim Delay As DFDItemType
        Dim Gain As DFDItemType
        Dim RefGain As DFDItemType
    End Structure

    Public Structure DACType
        Dim mode As DFDItemType
        ''' <summary>
        ''' ConvertDACPoints does no work unless this is True; its conversion loop only ever sets it
        ''' True.
        ''' </summary>
        Dim ValidDAC As Boolean
        Dim CurveSelect As DFDItemType
        Dim Trigger As DFDItemType
        Dim CurvesPoints As T_CurvePoints
        Dim CurveY_N As DFDItemType()
        Dim Delay As DFDItemType
        Dim Range As DFDItemType
        Dim HeightMode As DFDItemType
        Dim KHeightMode As DFDItemType
        Dim RefGain As DFDItemType
        Dim SysRefGain As DFDItemType
        Dim SysUserGain As DFDItemType
        Dim SplitDac As DFDItemType
        ''' <summary>
        ''' CheckRP scans maxVals indexes 0 to 254 of this image, so it needs at least 255 entries
        ''' whenever CheckRP finds no version.
        ''' </summary>
        Dim DacCurveImage As MinMaxCurveImageType
    End Structure

    ''' <summary>
    ''' Every setting is kept as a tag with its value as text; code that needs a number converts
    ''' Value with CDbl or CInt, and those conversions throw on non-numeric text.
    ''' </summary>
    Public Structure DFDItemType
        Dim Tag As String
        Dim Value As String
    End Structure

    'Indexes of DFDType.GATE(), in the order Get_GATE reads them
    Public Const GateA As Integer = 0
    Public Const GateB As Integer = 1
    Public Const GateIFT As Integer = 2

    Public Structure DFDType
        Dim Model As iDFDItemType
        ''' <summary>
        ''' ConvertDACPoints rounds this with CInt and treats 3 or more as the newer curve format,
        ''' so 2.6 already counts as 3.
        ''' </summary>
        Dim SoftwareVer As Double
        Dim Serial As DFDItemType
        Dim PanelID As DFDItemType 'This is entered from the flexi-grid
        Dim IsValid As Boolean
        Dim CAL As CALType
        Dim AMP As AMPType
        Dim TX As TXType
        ''' <summary>
        ''' Indexed by GateA, GateB and GateIFT, so it needs at least three elements when all three
        ''' are read.
        ''' </summary>
        Dim GATE() As GATEType
        Dim MEAS As MEASType
        Dim PRNT As PRINTType
        Dim A_CAL As A_CALType
        Dim DAC As DACType
        Dim TCG As TCGType
        Dim BEA As BEAType
        Dim AWS As AWSType
        Dim AVG As AVGType
        Dim AGC As AGCType
        Dim API As APIType
        Dim UTILS As UTILType
        Dim VIDEO As VIDEOType
        Dim P_OP As P_OPType
        Dim Notes As NotesType
        Dim UserSettings As UsrsettingsType
        Dim ALog As MinMaxCurveImageType
        Dim AlogDate As DFDItemType

    End Structure

    Public Structure GATEType
        Dim State As DFDItemType
        Dim Start As DFDItemType
        Dim Width As DFDItemType
        Dim Level As DFDItemType
    End Structure

    Public Structure MEASType
        Dim mode As DFDItemType
        Dim Trigger As DFDItemType
        Dim Hud As DFDItemType
        Dim Hud2 As DFDItemType
        Dim HeightMode As DFDItemType
        Dim KHeightMode As DFDItemType
        Dim TMin As DFDItemType
        Dim Blanking As DFDItemType
        Dim Angle As DFDItemType
        Dim Thick As DFDItemType
        Dim Distance As DFDItemType
        Dim height As DFDItemType
        Dim Offset As DFDItemType
        Dim Halfskip As DFDItemType
        Dim CSurfaceMode As DFDItemType
        Dim CSurfaceRadius As DFDItemType
        Dim F2FMode As DFDItemType
        Dim F2FBlanking As DFDItemType

    End Structure

    Public Structure Master_Struct
        Dim AlogPanel As DFDType
        Dim BScan As T_BScanStore
    End Structure

    ''' <summary>
    ''' Min and max values sit in two parallel arrays read index by index; CheckRP treats a max
    ''' value of -1 as the sign to return 3.
    ''' </summary>
    Public Structure MinMaxCurveImageType
        Dim IsValid As Boolean
        Dim minVals() As DFDItemType
        Dim maxVals() As DFDItemType
    End Structure

    Public Structure NotesType
        Dim Label As DFDItemType
        Dim Operator_Label As DFDItemType
        Dim Location As DFDItemType
        Dim Probe As DFDItemType
        Dim Notes As DFDItemType
        Dim Memo As DFDItemType

    End Structure

    Public Structure PRINTType
        Dim Formt As DFDItemType
    End Structure

    Public Structure P_OPType

        Dim mode As DFDItemType
        Dim Output1 As DFDItemType
        Dim Output2 As DFDItemType
        Dim Trigger As DFDItemType
    End Structure

    Public Structure Storage_info

        Dim Valid_Counter As Integer
        Dim Store_Index As Integer()

    End Structure

    Public Structure TCGType
        Dim mode As DFDItemType
        Dim CurveSelect As DFDItemType
        Dim CurvesPoints As T_CurvePoints
        Dim Delay As DFDItemType
        Dim Range As DFDItemType
        Dim ValidTCG As Boolean
        Dim TCGRefGain As DFDItemType
        ''' <summary>
        ''' ConvertDACPoints copies CAL.Gain into this when it converts older DAC points.
        ''' </summary>
        Dim TCGUserGain As DFDItemType
        Dim TCGCurveImage As ValueCurveImageType
    End Structure

    Public Structure TXType

        Dim Width As DFDItemType
        Dim Damping As DFDItemType
        Dim mode As DFDItemType
        Dim PRFMax As DFDItemType
        Dim Volts As DFDItemType
        Dim Edge As DFDItemType
    End Structure

    'Values of T_AdvT_Settings.Grid_Mode: one column, or Grid_Colm_Max columns
    Public Enum GridMode
        TwoD = 0
        Three_D = 1
    End Enum

    ''' <summary>
    ''' Numeric settings are kept as text: the reset helpers store "-1" for unset alarm limits and
    ''' "0" or "1" for grid sizes and modes, so readers must convert them.
    ''' </summary>
    Public Structure T_AdvT_Settings

        Dim Location_ID As String
        Dim Location_Notes As String
        ''' <summary>
        ''' Both reset helpers give this 17 slots, indexes 0 to 16.
        ''' </summary>
        Dim User_Notes As String()
        Dim Grid_Mode As String
        Dim inc_Mode As String
        Dim Grid_Store_Mode As String
        Dim Bscan_Mode As String
        Dim Alarm_Limit_Min As String
        Dim Alarm_Limit_Max As String
        Dim Grid_Row_Max As String
        Dim Grid_Colm_Max As String
        Dim AskNotes As String
        Dim GroupID As String
        Dim TimeSaved As T_Time
        Dim DateSaved As T_Date
        Dim Has_Custom_Labels As Boolean
        Dim Has_Sequence_Text As Boolean
        Dim Has_Previous_Readings As Boolean
        Dim Has_Readings_Attached As Boolean
    End Structure

    Public Structure T_BScanData

        Dim BSpeed As String
        Dim BarWidth As String
        Dim BLOS As String
        Dim BMode As String
        Dim WaveData As String
    End Structure

    ''' <summary>
    ''' Carries the same header and section fields as DFDType, without the DAC, TCG, BEA, AWS, AVG,
    ''' AGC and API sections or ALog, and adds BScanData.
    ''' </summary>
    Public Structure T_BScanStore
        Dim Model As iDFDItemType
        Dim SoftwareVer As Double
        Dim Serial As DFDItemType
        Dim PanelID As DFDItemType 'This is entered from the flexi-grid
        Dim AlogDate As DFDItemType
        Dim IsValid As Boolean
        Dim GATE() As GATEType
        Dim CAL As CALType
        Dim AMP As AMPType
        Dim TX As TXType
        Dim MEAS As MEASType
        Dim PRNT As PRINTType
        Dim A_CAL As A_CALType
        Dim UTILS As UTILType
        Dim VIDEO As VIDEOType
        Dim P_OP As P_OPType
        Dim Notes As NotesType
        Dim UserSettings As UsrsettingsType
        Dim BScanData As T_BScanData

    End Structure

    ''' <summary>
    ''' ConvertDACPoints reads CurveY at indexes 1 to NumPoints, so CurveY needs NumPoints + 1
    ''' elements, and index 0 is left out of the conversion.
    ''' </summary>
    Public Structure T_CurvePoints
        Dim IsValid As Boolean
        Dim NumPoints As DFDItemType
        Dim CurveX As String()
        Dim CurveY As String()

    End Structure

    ''' <summary>
    ''' IsValid is text: the reset helpers write CStr(False), the string "False", so it must be
    ''' compared as text, not as a Boolean.
    ''' </summary>
    Public Structure T_CustomLabels

        Dim Label As String()
        Dim IsValid As String

    End Structure

    Public Structure T_Date
        Dim Day As String
        Dim Month As String
        Dim Year As String

    End Structure

    ''' <summary>
    ''' The 2-D arrays are indexed (row, column); ReInitialise_Reading gives ThicknessReadings and
    ''' Calibration the same shape, and each reading stores its own column in Reading_Loc_x and its
    ''' row in Reading_Loc_y.
    ''' </summary>
    Public Structure T_Inspection_Plan
        Dim ISP_Settings As T_AdvT_Settings
        Dim Calibration(,) As T_Thickness_Calibration
        Dim ThicknessReadings(,) As T_Thickness_Reading
        Dim SequenceText() As T_Sequence_Text
        Dim PreviousReadings(,) As T_Previous_Reading
        Dim XCustomLabels As T_CustomLabels
        Dim YCustomLabels As T_CustomLabels
        Dim PlanSource As Integer
        Dim IsValid As Boolean
    End Structure

    Public Structure T_MINMAX
        Dim Min As Integer
        Dim Max As Integer
    End Structure

    Public Structure T_PCDataFile


        'we need to be able to store more than one of each type
        'Store has current index,  When adding new data if free location,  Use next store index
        Dim Filename As String
        Dim Alogs() As DFDType 'This has panel info!
        Dim Panels() As DFDType
        Dim DFDBScan() As T_BScanStore
        Dim IsLoaded As Boolean

    End Structure

    'information that goes along with the data fields
    Public Structure T_PanelInfo
        Dim IsValid As Boolean
        Dim Label As String
    End Structure

    Public Structure T_PlanInfo
        Dim IsValid As Boolean
        Dim PlanName As String

    End Structure

    Public Structure T_Previous_Reading


        Dim Reading_Loc_x As Integer
        Dim Reading_Loc_y As Integer
        Dim Thickness As Double
        Dim IsValid As Boolean

    End Structure

    Public Structure T_Sequence_Text

        Dim TextLabel As String

    End Structure

    Public Structure T_StoreInfo

        Dim IsValid As Boolean
        Dim Label As String
        Dim Wavepoints As String()

    End Structure

    Public Structure T_Thickness_Calibration


        Dim Reading_Loc_x As Integer
        Dim Reading_Loc_y As Integer
        Dim Velocity As String
        Dim Range As String
        Dim Delay As String
        Dim Probe_Zero As String
        Dim System_Gain As String
        Dim T_Comp_State As String
        Dim T_Comp_K As String
        Dim Cal_temp As String
        Dim Mat_temp As String
        Dim Frequency As String
        Dim TransmitSet As T_Thickness_Calibration_Tranmit
        Dim TCG_mode As String
        Dim AGC_mode As String
        Dim BScanMode As String
        Dim BScan_Width As String
        Dim BScan_Speed As String
        Dim MeasurementMode As String
        Dim G1_State As String
        Dim G2_State As String
        Dim G1_Start As String
        Dim G1_Width As String
        Dim G2_Start As String
        Dim G2_Width As String
        Dim G1_Level As String
        Dim G2_Level As String
        Dim Date_Taken As T_Date
        Dim Time_Taken As T_Time
    End Structure

    Public Structure T_Thickness_Calibration_Tranmit

        Dim tx_Mode As Integer
        Dim rect_mode As Integer
        Dim units As Integer
        Dim damping As Integer
        Dim trigger As Integer
    End Structure

    ''' <summary>
    ''' ReInitialise_Reading gives NotesLine 5 slots and each waveform array 256 points (0 to 255);
    ''' Random_Populate_Reading writes all 256 points of WaveFormdataMax.
    ''' </summary>
    Public Structure T_Thickness_Reading

        Dim Reading_Loc_x As Integer
        Dim Reading_Loc_y As Integer
        Dim Thickness As Double
        Dim NotesLine() As Integer 'this defines which text goes under each of the reading locations if any.
        Dim WaveformdataMin() As Double
        Dim WaveFormdataMax() As Double
        Dim Waveform_TFlag As String
        Dim IsValid As Boolean
    End Structure

    Public Structure T_Time

        Dim hours As String
        Dim minutes As String
        Dim seconds As String
    End Structure

    Public Structure UTILType
        Dim Units As DFDItemType
        Dim Click As DFDItemType
        Dim Alarm As DFDItemType
        Dim Smooth As DFDItemType
    End Structure

    Public Structure UsrsettingsType
        Dim MenuOptions As DFDItemType
        Dim UserKeys As DFDItemType
    End Structure

    Public Structure VIDEOType

        Dim mode As DFDItemType
        Dim ScreenType As DFDItemType
        Dim Colour As DFDItemType
        Dim Brightness As DFDItemType
        Dim Graticule As DFDItemType

    End Structure

    Public Structure ValueCurveImageType
        Dim IsValid As Boolean
        Dim Values As Integer()
    End Structure

    ''' <summary>
    ''' Same tag/value pair as DFDItemType but with an Integer value; it holds the Model field.
    ''' </summary>
    Public Structure iDFDItemType

        Dim tag As String
        Dim Value As Integer
    End Structure

    ''' <summary>
    ''' Returns the truncated version text when the string passed in holds one. Otherwise it returns
    ''' 3 if any of the first 255 DAC max values equals -1, and 2 if none does. Because
    ''' SoftwareVersion is ByRef, the result also replaces the caller's string. For example, "V
    ''' 5.22G2D2" gives "5.22" both as the return value and in SoftwareVersion. An empty version
    ''' with maxVals(10) = "-1" gives 3 and sets SoftwareVersion to "3".
    ''' </summary>
    Public Function CheckRP(ByRef DAC As DACType, ByRef SoftwareVersion As String) As Object
        Dim i As Integer
        Dim retVal As Object = 2
        SoftwareVersion = GetSoftwareVersion(SoftwareVersion)
        ' GetSoftwareVersion yields "0.0" when it finds no version, so CDbl gives 0 and the curve
        ' scan runs instead.
        If CDbl(SoftwareVersion) > 0 Then
            retVal = SoftwareVersion
        Else
            'first we need to establish whether or not this device is a fifty or a one hundred
            '  do this by working through 255 values until main curve value = -1

            For i = 0 To 254
                ' Values are text and each is converted with CDbl, so a non-numeric entry throws
                ' before any -1 further on is reached.
                If CDbl(DAC.DacCurveImage.maxVals(i).Value) = -1 Then
                    retVal = 3
                    ' Setting the counter to 255 ends the loop early: Next raises it to 256, past
                    ' the bound of 254.
                    i = 255
                End If
            Next
        End If
        ' Runs after both branches, so SoftwareVersion ends as "2", "3" or the truncated version.
        SoftwareVersion = CStr(retVal)
        Return (retVal)
    End Function

    ''' <summary>
    ''' Works out the first two numbers of the software version
    ''' </summary>
    ''' <param name="SoftwareVersionString">The full version number as a string</param>
    ''' <returns>The truncated software number as a string, or "0.0" if not possible</returns>
    ''' <remarks></remarks>
    Public Function GetSoftwareVersion(ByVal SoftwareVersionString As String) As String
        ' This default stays whenever the first word has no V or no digits follow it.
        GetSoftwareVersion = "0.0"

        'ok, this is the full software version string: E.G V 5.22G2D2
        Dim v As String()
        ' An empty input still splits into one empty element, so v(0) can be read.
        v = Split(SoftwareVersionString, _
             " ")

        'first string should now be the shortened version of the version number; it should be V 5.22
        If InStr(v(0), "V") > 0 Then
            ' Leading V characters are removed; if nothing is left, the next token is used. Only
            ' the leading digits and dots are kept, so "V 5.22G2D2" and "V5.22G2D2 x" give "5.22".
            Dim s As String = v(0).TrimStart(CChar("V"))
            If s = "" AndAlso v.Length > 1 Then s = v(1)
            s = LeadingNumber(s)
            ' An empty result keeps "0.0". For "V abc", s becomes "abc" and LeadingNumber returns
            ' "".
            If s <> "" Then GetSoftwareVersion = s
        End If
    End Function

    ''' <summary>
    ''' Counts digits and dots from the start and returns that prefix. "5.22G2D2" gives "5.22", "G2"
    ''' and "" both give "", and since dots are not limited, "1.2.3x" gives "1.2.3".
    ''' </summary>
    Private Function LeadingNumber(ByVal s As String) As String
        Dim n As Integer = 0
        While n < s.Length AndAlso (Char.IsDigit(s(n)) OrElse s(n) = "."c)
            n += 1
        End While
        Return s.Substring(0, n)
    End Function

    ''' <summary>
    ''' Rewrites the DAC curve Y values of DFD(CurrDFD) in place when the record's version and the
    ''' panel's version fall on different sides of 3. If both are 3 or above, or both below 3, the
    ''' points stay unchanged. If ValidDAC is False, nothing runs, including the write_com call. The
    ''' function result is never assigned, so callers receive Nothing.
    ''' </summary>
    Public Function ConvertDACPoints(ByVal CurrDFD As Integer) As Object
        If DFD(CurrDFD).DAC.ValidDAC = True Then
            'lets first find out which version of the analogiser we are using
            Dim tempData As String = write_com("AMF", "", False, False, 0L, False, vbCr)
            ' The reply is split into at most four parts, and only the first is read, as the panel
            ' version.
            Dim ad() As String = Split(tempData, " ", 4)
            Dim CurrentPanelVersion As Double = StringToInt(ad(0))

            'first we need to get the version of the device that sent the information (CurrDFD)
            'we could do this by sending a zero to the analogiser and checking the number of
            'samples that the physical system returns. 128 would suggest an older version.
            Dim l_DFDVersion As Integer = CInt(DFD(CurrDFD).SoftwareVer)
            Dim gdB As Double
            'get the version from the CurrDFD number, then check its references. 
            If CurrentPanelVersion >= 3 Then
                'must convert 
                If l_DFDVersion < 3 Then
                    ' Panel at 3 or later, record older: each amplitude point becomes a dB value.
                    ' With RefGain 30 and CurveY "40": DACgain = 80/40 = 2, DacAmp = 6.02 and gdB
                    ' = 36.02. The check below rebuilds 80*10^((30-36.02)/20) = 40, which matches,
                    ' so "36.02..." replaces "40".
                    For i As Integer = 1 To CInt(DFD(CurrDFD).DAC.CurvesPoints.NumPoints.Value)
                        'this is the gain relative to the reference gain used on the panel
                        Dim DACgain As Double = 80 / CDbl(DFD(CurrDFD).DAC.CurvesPoints.CurveY(i))
                        Dim DacAmp As Double = 20 * Log10(DACgain)
                        'this may not save in exactly the same value. :) 
                        gdB = CDbl(DFD(CurrDFD).CAL.RefGain.Value) + DacAmp
                        Dim NewVal As Integer = CInt(80 * 10 ^ ((CDbl(DFD(CurrDFD).CAL.RefGain.Value) - gdB) / 20))
                        Dim val As Integer = CInt(StringToInt(DFD(CurrDFD).DAC.CurvesPoints.CurveY(i)))
                        ' A point is rewritten only when converting it back and rounding with CInt
                        ' reproduces its old value; otherwise it keeps the old text.
                        If NewVal = val Then
                            DFD(CurrDFD).DAC.ValidDAC = True
                            DFD(CurrDFD).DAC.CurvesPoints.CurveY(i) = CStr(gdB)
                        End If
                    Next
                    ' Runs once after the loop. The record's gain moves to TCGUserGain and
                    ' CAL.Gain takes RefGain, both before Write_CAL is called with the record
                    ' index.
                    DFD(CurrDFD).TCG.TCGUserGain = DFD(CurrDFD).CAL.Gain
                    DFD(CurrDFD).CAL.Gain = DFD(CurrDFD).CAL.RefGain
                    Write_CAL(CurrDFD)
                End If
            Else
                ' Panel older than 3, record at 3 or later: the reverse formula turns each dB
                ' value back into an amplitude. With RefGain 30 and a CurveY read as 36,
                ' 80*10^(-6/20) gives about 40.1, stored as text with no rounding.
                If l_DFDVersion >= 3 Then
                    'must convert 
                    For i As Integer = 1 To CInt(DFD(CurrDFD).DAC.CurvesPoints.NumPoints.Value)
                        gdB = 80 * 10 ^ ((CDbl(DFD(CurrDFD).CAL.RefGain.Value) - StringToInt(DFD(CurrDFD).DAC.CurvesPoints.CurveY(i))) / 20)
                        DFD(CurrDFD).DAC.CurvesPoints.CurveY(i) = CStr(gdB)
                    Next
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Computes the base-10 logarithm as the natural log divided by ln 10, so Log10(100) =
    ''' 4.605/2.303 = 2. Math.Log returns negative infinity for 0 and NaN for negative input, and
    ''' both pass straight through.
    ''' </summary>
    Public Function Log10(ByVal number As Double) As Double
        Log10 = Math.Log(number) / 2.30258509299405
    End Function

    ''' <summary>
    ''' Passes the first space-separated word to StringToInt without removing the V, unlike
    ''' GetSoftwareVersion, so how that V is read rests on StringToInt.
    ''' </summary>
    Private Function Extract_SoftwareVersion(ByVal SoftwareVersionString As String) As Double
        'this is made from the software Version string: V 2.22  Aim units for a normal programme. 

        'ok, this is the full software version string: E.G V 5.22G2D2
        Dim v As String()
        v = Split(SoftwareVersionString, _
             " ")


        'first string should now be the truncated version of the version number; it should be V 5.22
        Extract_SoftwareVersion = StringToInt(v(0))

    End Function

    ''' <summary>
    ''' Clears the text settings of the calibration passed in, through ByRef, and sets its location
    ''' to (0, 0), so the caller's argument is what changes. TransmitSet, Date_Taken and Time_Taken
    ''' are left as they were.
    ''' </summary>
    Public Function Initialise_Thickness_Calibration(ByRef l_Calibration As T_Thickness_Calibration) As T_Thickness_Calibration
        l_Calibration.Reading_Loc_x = 0
        l_Calibration.Reading_Loc_y = 0
        l_Calibration.Velocity = ""
        l_Calibration.Range = ""
        l_Calibration.Delay = ""
        l_Calibration.Probe_Zero = ""
        l_Calibration.System_Gain = ""
        l_Calibration.T_Comp_State = ""
        l_Calibration.T_Comp_K = ""
        l_Calibration.Cal_temp = ""
        l_Calibration.Mat_temp = ""
        l_Calibration.Frequency = ""
        l_Calibration.TCG_mode = ""
        l_Calibration.AGC_mode = ""
        l_Calibration.BScanMode = ""
        l_Calibration.BScan_Width = ""
        l_Calibration.BScan_Speed = ""
        l_Calibration.MeasurementMode = ""
        l_Calibration.G1_State = ""
        l_Calibration.G2_State = ""
        l_Calibration.G1_Start = ""
        l_Calibration.G1_Width = ""
        l_Calibration.G2_Start = ""
        l_Calibration.G2_Width = ""
        l_Calibration.G1_Level = ""
        l_Calibration.G2_Level = ""
    End Function

    ''' <summary>
    ''' Sets one plan's defaults: 17 empty note slots, two-slot custom label arrays marked "False",
    ''' alarm limits "-1", a 1 by 1 grid, and store, ask-notes and increment modes of "0". It clears
    ''' Has_Readings_Attached but leaves readings, calibration, IsValid and the other Has_ flags
    ''' untouched.
    ''' </summary>
    Public Sub ReInitialise_InspectionPlan_Settings(ByVal CurrIP As Integer)

        InspectionPlans(CurrIP).ISP_Settings.User_Notes = New String((16)) {}
        InspectionPlans(CurrIP).ISP_Settings.Has_Readings_Attached = False
        InspectionPlans(CurrIP).XCustomLabels.Label = New String((1)) {}
        InspectionPlans(CurrIP).XCustomLabels.IsValid = CStr(False)
        InspectionPlans(CurrIP).YCustomLabels.Label = New String((1)) {}
        InspectionPlans(CurrIP).YCustomLabels.IsValid = CStr(False)
        InspectionPlans(CurrIP).ISP_Settings.Alarm_Limit_Max = "-1"
        InspectionPlans(CurrIP).ISP_Settings.Alarm_Limit_Min = "-1"
        InspectionPlans(CurrIP).ISP_Settings.Grid_Colm_Max = CStr(1)
        InspectionPlans(CurrIP).ISP_Settings.Grid_Row_Max = CStr(1)
        InspectionPlans(CurrIP).ISP_Settings.Grid_Store_Mode = CStr(0)
        InspectionPlans(CurrIP).ISP_Settings.AskNotes = CStr(0)
        InspectionPlans(CurrIP).ISP_Settings.inc_Mode = CStr(0)
    End Sub

    ''' <summary>
    ''' Rows and Colm are upper bounds, so the grid holds (Rows + 1) by (Colm + 1) cells; Rows 2 and
    ''' Colm 3 give 12 readings. ReDim without Preserve discards this plan's earlier readings and
    ''' calibrations, and the default Colm of 0 gives one column.
    ''' </summary>
    Public Sub ReInitialise_Reading(ByVal CurrIP As Integer, ByVal Rows As Integer, Optional ByVal Colm As Integer = 0)
        'populate the default variables after eveerything has been loaded
        ReDim InspectionPlans(CurrIP).ThicknessReadings(Rows, Colm)
        ReDim InspectionPlans(CurrIP).ThicknessReadings(Rows, Colm)
        'change the calibration too
        For j As Integer = 0 To Rows
            For k As Integer = 0 To Colm
                ' Each cell gets its own arrays, 5 notes slots and 256 waveform points, which
                ' Random_Populate_Reading indexes directly.
                ReDim InspectionPlans(CurrIP).ThicknessReadings(j, k).NotesLine(4)
                ReDim InspectionPlans(CurrIP).ThicknessReadings(j, k).WaveFormdataMax(255)
                ReDim InspectionPlans(CurrIP).ThicknessReadings(j, k).WaveformdataMin(255)
                ' x is the column index and y the row index, the reverse of the (row, column)
                ' array order.
                InspectionPlans(CurrIP).ThicknessReadings(j, k).Reading_Loc_x = k
                InspectionPlans(CurrIP).ThicknessReadings(j, k).Reading_Loc_y = j
                InspectionPlans(CurrIP).ThicknessReadings(j, k).IsValid = False
                For i As Integer = 0 To 254
                    InspectionPlans(CurrIP).ThicknessReadings(j, k).WaveFormdataMax(i) = 0
                    InspectionPlans(CurrIP).ThicknessReadings(j, k).WaveformdataMin(i) = 0
                Next
            Next
        Next
        ' Calibration takes the same shape, but its cells keep default values and get no arrays.
        ReDim InspectionPlans(CurrIP).Calibration(Rows, Colm)
    End Sub

    ''' <summary>
    ''' Fills one cell of Current_Inspection_Plan, not of InspectionPlans, with random values, and
    ''' also overwrites that plan's alarm limits. The cell must already have at least 4 NotesLine
    ''' slots and 256 WaveFormdataMax points, as ReInitialise_Reading creates for InspectionPlans.
    ''' WaveformdataMin is not filled.
    ''' </summary>
    Public Sub Random_Populate_Reading(ByVal Rows As Integer, Optional ByVal Colm As Integer = 0)
        'populate the default variables after eveerything has been loaded
        Current_Inspection_Plan.ThicknessReadings(Rows, Colm).Thickness = RandomNumber(255, 0)
        Current_Inspection_Plan.ThicknessReadings(Rows, Colm).NotesLine(0) = RandomNumber(15, 0)
        Current_Inspection_Plan.ThicknessReadings(Rows, Colm).NotesLine(1) = RandomNumber(15, 0)
        Current_Inspection_Plan.ThicknessReadings(Rows, Colm).NotesLine(2) = RandomNumber(15, 0)
        Current_Inspection_Plan.ThicknessReadings(Rows, Colm).NotesLine(3) = RandomNumber(15, 0)
        Current_Inspection_Plan.ThicknessReadings(Rows, Colm).Waveform_TFlag = CStr(RandomNumber(4, 0))
        ' The bounds passed for the minimum, (100, 1), lie wholly below those for the maximum,
        ' (200, 101).
        Current_Inspection_Plan.ISP_Settings.Alarm_Limit_Min = CStr(RandomNumber(100, 1))
        Current_Inspection_Plan.ISP_Settings.Alarm_Limit_Max = CStr(RandomNumber(200, 101))
        For i As Integer = 0 To 255
            Current_Inspection_Plan.ThicknessReadings(Rows, Colm).WaveFormdataMax(i) = RandomNumber(200, 0)
        Next
    End Sub

    ''' <summary>
    ''' Returns True, boxed as Object, unless at least one DFD entry has IsValid set. The loop
    ''' visits every entry instead of stopping at the first valid one. DFD must be dimensioned,
    ''' because GetUpperBound on a Nothing array throws.
    ''' </summary>
    Public Function Is_DFDStruct_Empty() As Object
        Dim retVal As Boolean
        Dim l As Integer = 0
        retVal = True
        For l = 0 To DFD.GetUpperBound(0)
            If DFD(l).IsValid = True Then
                retVal = False
            End If
        Next
        Return retVal
    End Function

    ''' <summary>
    ''' Resizes InspectionPlans so its upper bound is GetMaxInspectionPlans(), one more plan than
    ''' that number. The ReDim drops every loaded plan, then each plan is marked invalid, its flags
    ''' cleared and its defaults set.
    ''' </summary>
    Public Sub Redimention_InspectionPlans()
        'this comes at the start of the session. no matter what the state of the intialisation
        'there will have to be at least one inspection plan loaded that is an empty new plan.  This code initialises
        'the selected number of IPs to their initial states.
        ReDim InspectionPlans(GetMaxInspectionPlans())

        For i As Integer = 0 To InspectionPlans.GetUpperBound(0)
            InspectionPlans(i).IsValid = False
            ' These "0" grid sizes do not last: ReInitialise_InspectionPlan_Settings at the end of
            ' the loop sets them to "1" and replaces User_Notes again.
            InspectionPlans(i).ISP_Settings.Grid_Colm_Max = CStr(0)
            InspectionPlans(i).ISP_Settings.Grid_Row_Max = CStr(0)
            InspectionPlans(i).ISP_Settings.User_Notes = New String((16)) {}
            InspectionPlans(i).XCustomLabels.IsValid = CStr(False)
            InspectionPlans(i).YCustomLabels.IsValid = CStr(False)
            InspectionPlans(i).ISP_Settings.Has_Custom_Labels = False
            InspectionPlans(i).ISP_Settings.Has_Previous_Readings = False
            InspectionPlans(i).ISP_Settings.Has_Readings_Attached = False
            InspectionPlans(i).ISP_Settings.Has_Sequence_Text = False
            ReInitialise_InspectionPlan_Settings(i)
        Next
    End Sub

    ''' <summary>
    ''' Clears one existing plan without resizing the array, so Index must be within its bounds.
    ''' Unlike the overload above, it does not call ReInitialise_InspectionPlan_Settings. The grid
    ''' stays "0" by "0", and alarm limits, label arrays and modes keep their old values.
    ''' </summary>
    Public Sub Redimention_InspectionPlans(ByVal Index As Integer)


        InspectionPlans(Index).IsValid = False
        InspectionPlans(Index).ISP_Settings.Grid_Colm_Max = CStr(0)
        InspectionPlans(Index).ISP_Settings.Grid_Row_Max = CStr(0)
        InspectionPlans(Index).ISP_Settings.User_Notes = New String((16)) {}
        InspectionPlans(Index).XCustomLabels.IsValid = CStr(False)
        InspectionPlans(Index).YCustomLabels.IsValid = CStr(False)
        InspectionPlans(Index).ISP_Settings.Has_Custom_Labels = False
        InspectionPlans(Index).ISP_Settings.Has_Previous_Readings = False
        InspectionPlans(Index).ISP_Settings.Has_Readings_Attached = False
        InspectionPlans(Index).ISP_Settings.Has_Sequence_Text = False

    End Sub

End Module
