''' <summary>
''' Builds in-memory lookup tables of scanner models, their hex file names, their supported V2 and
''' V3 software versions and their help-file languages, and answers queries against them.
''' Load_Unit_Names must run first. It sizes the module-level arrays through the Initialise
''' routines, which discard earlier contents, and then fills them by integer index using the model
''' constants. The getters read entries either by index, with an upper-bound check, or by substring
''' match on names, and return blank or "UNKNOWN" values when nothing fits. Other helpers derive
''' record limits from the model type on Ref_Info_DFD, and pick a Kestrel version code from a
''' software version string.
''' </summary>
Module Models
    Public Structure DFDDetails
        Dim ModelData As UnitDetails
        Dim SoftwareVersion As String
    End Structure
    Public Structure UnitDetails
        Dim ModelName As String
        ''' <summary>
        ''' Holds the type value given in the table, not the model's index constant: 1 for most
        ''' models and V2 for SITESCAN D-10, D-20 and Kestrel Dev. Blank slots hold UNKNW.
        ''' </summary>
        Dim ModelType As Integer
        Dim HexFileName As String
    End Structure
    Public Structure s_Languages
        Dim LanguageName As String
        Dim LanguageFile As String
    End Structure
    ''' <summary>
    ''' These are index constants into the unit tables, running from 0 to 19. DR380 is the highest
    ''' and sets the table size in Load_Unit_Names, so a new model needs a higher constant and a
    ''' matching bound there, or its Add calls fall outside the array.
    ''' </summary>
    Public Const UNKNW = 0
    Public Const SS123W = 1
    Public Const RS125 = 2
    Public Const SS140 = 3
    Public Const SS150 = 4
    Public Const SS160 = 5
    Public Const SS250 = 6
    Public Const MS350 = 7
    Public Const MS380 = 8
    Public Const DS410 = 9
    Public Const PS450 = 10 'PowerScan 450P
    Public Const DS701 = 11
    Public Const DS705 = 12
    Public Const RDG600 = 13
    Public Const RDG700 = 14
    Public Const RDG800 = 15
    Public Const SSD10 = 16
    Public Const SSD20 = 17
    Public Const KesDev = 18 'Kestrel Development Unit
    Public Const DR380 = 19 'Railscan 380DR
    ''' <summary>
    ''' These select the supported-version table in Add_UnitSupportedVersion and
    ''' Get_ModelSupportedVersion. V2 also serves as type value 2 in the unit table, which the
    ''' record-limit helpers test with "&gt; 1".
    ''' </summary>
    Public Const V2 As Integer = 2
    Public Const V3 As Integer = 3
    ''' <summary>
    ''' This is the threshold for GetSpecificKestrelVersion: a major.minor below 2.99 maps to V2,
    ''' and anything from 2.99 up depends on the licence flag.
    ''' </summary>
    Private Const KestrelV1 As Double = 2.99
    Private Const KestrelV2 As Double = 3.0
    ''' <summary>
    ''' This starts at 0, so each array declared below begins with a single element until the
    ''' Initialise routines replace it with a full-size array.
    ''' </summary>
    Private MaxUnitNames As Long = 0
    Private Unit_Name(MaxUnitNames) As UnitDetails
    Private SupportedVersion2(MaxUnitNames) As String
    Private SupportedVersion3(MaxUnitNames) As String
    Private MaxLangNames As Long = 0
    Private Unit_Lang(MaxUnitNames) As s_Languages
    ''' <summary>
    ''' Order matters: both Initialise calls run first, because ReDim clears the tables and every
    ''' Add call writes into a fixed index that must already exist.
    ''' </summary>
    Public Sub Load_Unit_Names()

        ' DR380 is 19, so the ReDim gives slots 0 to 19, one per model constant.
        Initialise_Unit_Name(DR380)
        ' The value 14 of RDG700 sizes the language table to slots 0 to 14. The languages below
        ' fill 0 to 13, and slot 14 stays blank.
        Initialise_Unit_Lang(RDG700)

        'Set up Models names
        Add_UnitDetails(UNKNW, "UNKNOWN MODEL", 1, "UNKNOWN MODEL")
        Add_UnitDetails(SS123W, "SITESCAN 123W", 1, "123w.hex")
        Add_UnitDetails(RS125, "RAILSCAN 125", 1, "125r.hex")
        Add_UnitDetails(SS140, "SITESCAN 140", 1, "140s.hex")
        Add_UnitDetails(SS150, "SITESCAN 150", 1, "160s.hex")
        Add_UnitDetails(SS160, "SITESCAN 160", 1, "250s.hex")
        Add_UnitDetails(SS250, "SITESCAN 250", 1, "250s.hex")
        Add_UnitDetails(MS350, "MASTERSCAN 350", 1, "350m.hex")
        Add_UnitDetails(MS380, "MASTERSCAN 380", 1, "380m.hex")
        Add_UnitDetails(DS410, "DRYSCAN 410", 1, "410d.hex")
        Add_UnitDetails(PS450, "POWERSCAN 450P", 1, "450p.hex")
        Add_UnitDetails(DS701, "D-SCAN 701", 1, "701d.hex")
        Add_UnitDetails(DS705, "D-SCAN 705", 1, "705d.hex")
        Add_UnitDetails(RDG600, "RDG 600", 1, "rdg600.hex")
        Add_UnitDetails(RDG700, "RDG 700", 1, "rdg700.hex")
        Add_UnitDetails(RDG800, "RDG 800", 1, "rdg800.hex")
        Add_UnitDetails(SSD10, "SITESCAN D-10", V2, "DS10.hex")
        Add_UnitDetails(SSD20, "SITESCAN D-20", V2, "DS20.hex")
        ' Kestrel Dev is stored with an empty hex file name.
        Add_UnitDetails(KesDev, "Kestrel Dev", V2, "")
        Add_UnitDetails(DR380, "RAILSCAN 380DR", 1, "380DR.hex")

        '********V2*********
        Add_UnitSupportedVersion(UNKNW, V2, "V99.0.0")
        Add_UnitSupportedVersion(SS123W, V2, "V2.47")
        Add_UnitSupportedVersion(RS125, V2, "V2.47")
        Add_UnitSupportedVersion(SS140, V2, "V2.47")
        Add_UnitSupportedVersion(SS150, V2, "V2.47")
        Add_UnitSupportedVersion(SS160, V2, "V2.47")
        Add_UnitSupportedVersion(SS250, V2, "V2.47")
        Add_UnitSupportedVersion(MS350, V2, "V2.47")
        Add_UnitSupportedVersion(MS380, V2, "V2.47")
        Add_UnitSupportedVersion(DS410, V2, "V2.47")
        Add_UnitSupportedVersion(PS450, V2, "V2.47")
        Add_UnitSupportedVersion(DS701, V2, "V2.0.0")
        Add_UnitSupportedVersion(DS705, V2, "V2.0.0")
        Add_UnitSupportedVersion(RDG600, V2, "V2.0.0")
        Add_UnitSupportedVersion(RDG700, V2, "V2.0.0")
        Add_UnitSupportedVersion(RDG800, V2, "V2.0.0")
        Add_UnitSupportedVersion(SSD10, V2, "V2.2.1")
        Add_UnitSupportedVersion(SSD20, V2, "V2.2.1")
        Add_UnitSupportedVersion(KesDev, V2, "V2.0.0")
        Add_UnitSupportedVersion(DR380, V2, "V2.0.0")

        '********V3*********
        Add_UnitSupportedVersion(UNKNW, V3, "V99.0.0")
        Add_UnitSupportedVersion(SS123W, V3, "V3.16")
        Add_UnitSupportedVersion(RS125, V3, "V3.16")
        Add_UnitSupportedVersion(SS140, V3, "V3.16")
        Add_UnitSupportedVersion(SS150, V3, "V3.16")
        Add_UnitSupportedVersion(SS160, V3, "V3.16")
        Add_UnitSupportedVersion(SS250, V3, "V3.16")
        Add_UnitSupportedVersion(MS350, V3, "V3.16")
        Add_UnitSupportedVersion(MS380, V3, "V3.16")
        Add_UnitSupportedVersion(DS410, V3, "V3.16")
        Add_UnitSupportedVersion(PS450, V3, "V3.16")
        Add_UnitSupportedVersion(DS701, V3, "V3.0.0")
        Add_UnitSupportedVersion(DS705, V3, "V3.0.0")
        Add_UnitSupportedVersion(RDG600, V3, "V3.0.0")
        Add_UnitSupportedVersion(RDG700, V3, "V3.0.0")
        Add_UnitSupportedVersion(RDG800, V3, "V3.0.0")
        Add_UnitSupportedVersion(SSD10, V3, "V3.1.0")
        Add_UnitSupportedVersion(SSD20, V3, "V3.1.0")
        Add_UnitSupportedVersion(KesDev, V3, "V3.0.0")
        Add_UnitSupportedVersion(DR380, V3, "V3.0.0")

        'Set up Model Languages Names
        Add_Language(0, "English", "Help_GB.hex")
        Add_Language(1, "French", "Help_FR.hex")
        Add_Language(2, "German", "Help_DE.hex")
        Add_Language(3, "Italian", "Help_IT.hex")
        Add_Language(4, "Polish", "Help_PL.hex")
        Add_Language(5, "Dutch", "Help_NL.hex")
        Add_Language(6, "Russian", "Help_RU.hex")
        Add_Language(7, "Czech", "Help_CZ.hex")
        Add_Language(8, "Finnish", "Help_FI.hex")
        Add_Language(9, "Hungarian", "Help_HU.hex")
        Add_Language(10, "Spanish", "Help_ES.hex")
        Add_Language(11, "Portugese", "Help_PG.hex")
        Add_Language(12, "Chinese", "Help_CS.hex")
        Add_Language(13, "EMPTY", "EMPTY")
    End Sub
    ''' <summary>
    ''' This only changes the stored count. The arrays keep their size, and the getters check bounds
    ''' against array Count rather than this value.
    ''' </summary>
    Public Sub Set_MaxUnitNames(ByVal MaxValue As Integer)
        MaxUnitNames = MaxValue
    End Sub
    Public Function Get_MaxUnitNames() As Integer
        Get_MaxUnitNames = MaxUnitNames
    End Function
    ''' <summary>
    ''' Returns 10000 when the model type on Ref_Info_DFD is above 1 (type V2 in the unit table),
    ''' and 800 for type 1 or lower.
    ''' </summary>
    Public Function GetMaxAlogs() As Integer
        Dim MaxAlogs As Integer = 0
        If Ref_Info_DFD.Modeltype > 1 Then
            MaxAlogs = 10000
        Else
            MaxAlogs = 800
        End If
        Return MaxAlogs
    End Function
    ''' <summary>
    ''' Both branches give 100, so the limit is the same for every model type.
    ''' </summary>
    Public Function GetMaxPanels() As Integer
        Dim MaxPanels As Integer = 0
        If Ref_Info_DFD.Modeltype > 1 Then
            MaxPanels = 100
        Else
            MaxPanels = 100
        End If
        Return MaxPanels
    End Function
    ''' <summary>
    ''' A type above 1 allows 100 BScans; type 1 or lower gets 0.
    ''' </summary>
    Public Function GetMaxBScans() As Integer
        Dim MaxBScans As Integer = 0
        If Ref_Info_DFD.Modeltype > 1 Then
            MaxBScans = 100
        Else
            MaxBScans = 0
        End If
        Return MaxBScans
    End Function
    ''' <summary>
    ''' ReDim without Preserve discards all three tables, so this must run before any Add call. An
    ''' argument n gives n + 1 slots, numbered 0 to n.
    ''' </summary>
    Public Sub Initialise_Unit_Name(ByVal NumberofElements As Integer)
        ReDim Unit_Name(NumberofElements)
        ReDim SupportedVersion2(NumberofElements)
        ReDim SupportedVersion3(NumberofElements)
        MaxUnitNames = NumberofElements
        ' This resets slots 0 to n - 1. Slot n keeps default strings until an Add call fills it,
        ' which Load_Unit_Names does for DR380.
        For i As Integer = 0 To NumberofElements - 1
            Unit_Name(i).ModelName = ""
            Unit_Name(i).ModelType = UNKNW
            Unit_Name(i).HexFileName = ""
        Next
    End Sub
    ''' <summary>
    ''' Sizing works as in Initialise_Unit_Name: an argument n yields slots 0 to n and clears any
    ''' languages loaded before.
    ''' </summary>
    Public Sub Initialise_Unit_Lang(ByVal NumberofElements As Integer)
        ReDim Unit_Lang(NumberofElements)
        MaxLangNames = NumberofElements
        For i As Integer = 0 To NumberofElements - 1
            Unit_Lang(i).LanguageFile = ""
            Unit_Lang(i).LanguageName = ""
        Next
    End Sub
    Public Sub Set_MaxLangNames(ByVal MaxValue As Integer)
        MaxLangNames = MaxValue
    End Sub
    Public Function Get_MaxLangNames() As Integer
        Get_MaxLangNames = MaxLangNames
    End Function
    ''' <summary>
    ''' Overwrites the slot at Index. Index must lie within the sized table or the array access
    ''' throws, and a later call with the same index replaces the earlier entry.
    ''' </summary>
    Public Sub Add_UnitDetails(ByVal Index As Integer, ByVal Modelname As String, ByVal ModelType As Integer, Optional ByVal HexFileName As String = "")
        Unit_Name(Index).ModelName = Modelname
        Unit_Name(Index).ModelType = ModelType
        Unit_Name(Index).HexFileName = HexFileName
    End Sub
    ''' <summary>
    ''' Any VersionType other than V2 or V3 is ignored without error.
    ''' </summary>
    Public Sub Add_UnitSupportedVersion(ByVal Index As Integer, ByVal VersionType As Integer, ByVal Version As String)
        If VersionType = V2 Then
            SupportedVersion2(Index) = Version
        ElseIf VersionType = V3 Then
            SupportedVersion3(Index) = Version
        End If
    End Sub
    ''' <summary>
    ''' Splits on spaces and treats the text before the serial as the model. A first token
    ''' containing a hyphen is taken alone; otherwise the first two tokens are joined. For "RDG 700
    ''' 12345" the first token has no hyphen, so UnitStr becomes "RDG 700" and SerialNumber gets
    ''' "12345". Input with too few tokens makes the SplitStr index throw.
    ''' </summary>
    Public Function Get_UnitDetails_FullString(ByVal ModelserialString As String) As UnitDetails
        Dim UnitStr As String
        Dim SplitStr() As String = Split(ModelserialString, " ")

        ' InStr returns a position, and any nonzero position counts as True here.
        If InStr(SplitStr(0), "-") Then
            UnitStr = (SplitStr(0))
            SerialNumber = SplitStr(1)
        Else
            UnitStr = (SplitStr(0) & " " & SplitStr(1))
            SerialNumber = SplitStr(2)
        End If
        Dim returndetails As UnitDetails = Get_UnitDetails(UnitStr)
        Return (returndetails)
    End Function
    ''' <summary>
    ''' Matches by substring rather than equality and keeps scanning, so the last matching slot
    ''' wins. For example, "SITESCAN 1" matches indexes 1, 3, 4 and 5 and returns SITESCAN 160. Only
    ''' ModelName and ModelType are copied, and HexFileName is left unset. No match gives a blank
    ''' name with type UNKNW.
    ''' </summary>
    Public Function Get_UnitDetails(ByVal ModelString As String) As UnitDetails
        Get_UnitDetails.ModelName = ""
        Get_UnitDetails.ModelType = UNKNW
        For i As Integer = 0 To Unit_Name.Count - 1
            If InStr(Unit_Name(i).ModelName, ModelString) > 0 Then
                Get_UnitDetails.ModelName = Unit_Name(i).ModelName
                Get_UnitDetails.ModelType = Unit_Name(i).ModelType
            End If
        Next
    End Function
    ''' <summary>
    ''' Only the upper bound is checked: an index at or past Count returns a blank name with type
    ''' UNKNW, while a negative index throws. An in-range index copies the whole entry, including
    ''' HexFileName.
    ''' </summary>
    Public Function Get_UnitDetails(ByVal Index As Integer) As UnitDetails
        Get_UnitDetails.ModelName = ""
        Get_UnitDetails.ModelType = UNKNW
        If Index < Unit_Name.Count Then Get_UnitDetails = Unit_Name(Index)
    End Function
    Public Function Get_ModelName(ByVal Index As Integer) As String
        Get_ModelName = "UNKNOWN"
        If Index < Unit_Name.Count Then Get_ModelName = Unit_Name(Index).ModelName
    End Function
    ''' <summary>
    ''' The bound comes from the V2 table, which Initialise_Unit_Name sizes the same as the V3
    ''' table. Any VersionType other than V2 reads the V3 table.
    ''' </summary>
    Public Function Get_ModelSupportedVersion(ByVal Index As Integer, ByVal VersionType As Integer) As String
        Get_ModelSupportedVersion = "UNKNOWN"
        If Index < SupportedVersion2.Count Then
            If VersionType = V2 Then
                Get_ModelSupportedVersion = SupportedVersion2(Index)
            Else
                Get_ModelSupportedVersion = SupportedVersion3(Index)
            End If
        End If
    End Function
    Public Sub Add_Language(ByVal index As Integer, ByVal LanguageName As String, ByVal LanguageFileName As String)
        Unit_Lang(index).LanguageName = LanguageName
        Unit_Lang(index).LanguageFile = LanguageFileName
    End Sub
    ''' <summary>
    ''' There is no bounds check, so an index outside the sized language table throws.
    ''' </summary>
    Public Function Get_Language(ByVal index As Integer) As s_Languages
        Get_Language = Unit_Lang(index)
    End Function
    ''' <summary>
    ''' Uses a substring match and keeps the last match, as in Get_UnitDetails by name. For example,
    ''' "Polish" finds index 4 and returns Help_PL.hex. No match gives a blank name and file.
    ''' </summary>
    Public Function Get_Language(ByVal LanguageName As String) As s_Languages
        Get_Language.LanguageFile = ""
        Get_Language.LanguageName = ""
        For i As Integer = 0 To Unit_Lang.Count - 1
            If InStr(Unit_Lang(i).LanguageName, LanguageName) Then
                Get_Language.LanguageName = Unit_Lang(i).LanguageName
                Get_Language.LanguageFile = Unit_Lang(i).LanguageFile
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns a code rather than a version string: 2 (V2) below the threshold, 4 at or above 2.99
    ''' without a licence, and 5 with a licence, so V3 itself never comes back. Only the first two
    ''' dot-separated parts count, so the string left by Extract_SoftwareVersion needs at least one
    ''' dot or SoftwareSplit(1) throws. With no declared return type, callers receive the Integer as
    ''' an Object.
    ''' </summary>
    Public Function GetSpecificKestrelVersion(ByVal SoftwareVer As String, Optional ByVal LicenceInstalled As Boolean = False)
        Dim CorrectKestrelVersion As Integer = V2
        Dim VersionResult As Double

        'determine which version of DLL to use for which version of software loaded
        'determine licence installed and version
        'so there are two versions of software: v2 and v3
        SoftwareVer = Extract_SoftwareVersion(SoftwareVer)
        Dim SoftwareSplit() As String = Split(SoftwareVer, ".")
        SoftwareVer = SoftwareSplit(0) & "." & SoftwareSplit(1)

        'first check to see which version of software is loaded
        'also need to check if licence is installed to use it and what level of licence it is
        VersionResult = Val(SoftwareVer)
        ' Val reads the leading number, so "3.16" gives 3.16 and takes a licence branch, while
        ' "2.47" stays on V2. The minor part acts as a decimal fraction, so "2.100" reads as 2.1.
        If VersionResult < KestrelV1 Then
            CorrectKestrelVersion = V2
        ElseIf LicenceInstalled = False Then
            'v3 licence not found - scripts not enabled
            CorrectKestrelVersion = 4
        ElseIf LicenceInstalled = True Then
            'v3 licence found
            CorrectKestrelVersion = 5
        Else
            'something has gone horribly wrong
            CorrectKestrelVersion = V2
        End If
        Return CorrectKestrelVersion
    End Function
End Module
