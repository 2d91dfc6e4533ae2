Option Explicit On
Option Strict On

Module DownloadFunctions

    ''' <summary>
    ''' Cached software version text for each model. Download_ALL_File refreshes all three from each
    ''' model's DOWNLOAD_VER.txt after an update run; the Get and Set pairs below only read or
    ''' overwrite them.
    ''' </summary>
    Private FalconV2_SoftwareVersion As String = "" 'Software Version Currently in sw
    Private FalconV3_SoftwareVersion As String = "" 'Software Version Currently in sw
    Private Kestrel_SoftwareVersion As String = "" 'Software Version Currently in sw


    ''' <summary>
    ''' Ends with a backslash so file names can be appended directly. The master update file and the
    ''' files named by Get_Server_Version are stored straight in this folder.
    ''' </summary>
    Private LocalPath As String = Application.UserAppDataPath & "\"
    ''' <summary>
    ''' Server root for the master update file and the settings-supplied version files. The model
    ''' routines build their own server paths instead.
    ''' </summary>
    Private HostPath As String = "ftp://ftp.updates.example/"
    Private userwrd As String = "ftpuser" 'userName is necessary only if the FTP server requires the client to authenticate 
    Private passwrd As String = "PASSWORD_PLACEHOLDER"
    Private ZALNOTIXUpdateFilename As String = "ZALNOTIX3_UPDATE_FILE.ini"
    ''' <summary>
    ''' Starting value only. Check_for_ZALNOTIXUpdate replaces it with the MasterFilePath setting,
    ''' which Get_FTP_MasterFile sets to this same local path after each download attempt.
    ''' </summary>
    Private MasterfilePath As String = LocalPath & ZALNOTIXUpdateFilename
    ''' <summary>
    ''' Holds the server version picked by the latest Check_For_Update_File call that reached a
    ''' comparison, so Get_ServerVersionSoftware returns "" until such a call has run.
    ''' </summary>
    Private ServerVersionSoftware As String = ""

    Public Function Get_ServerVersionSoftware() As String
        Return ServerVersionSoftware
    End Function
    Public Function Get_FalconV2_SoftwareVersion() As String
        Return FalconV2_SoftwareVersion
    End Function
    Public Sub Set_FalconV2_SoftwareVersion(ByVal Version As String)
        FalconV2_SoftwareVersion = Version
    End Sub

    Public Function Get_FalconV3_SoftwareVersion() As String
        Return FalconV3_SoftwareVersion
    End Function
    Public Sub Set_FalconV3_SoftwareVersion(ByVal Version As String)
        FalconV3_SoftwareVersion = Version
    End Sub

    Public Function Get_Kestrel_SoftwareVersion() As String
        Return Kestrel_SoftwareVersion
    End Function
    Public Sub Set_Kestrel_SoftwareVersion(ByVal Version As String)
        Kestrel_SoftwareVersion = Version
    End Sub


    ''' <summary>
    ''' Returns the Boolean result converted with CType, which gives -1 for True and 0 for False, so
    ''' callers should test for non-zero rather than 1. A failed master file download also yields
    ''' -1, the same as a newer server version.
    ''' </summary>
    Public Function Check_for_ZALNOTIXUpdate(ByVal CurrentVersion As String) As Integer
        Dim StringBuilder As New System.Text.StringBuilder(256)
        Dim ServerVersion As String = ""
        Dim VersionDifference As Boolean = False
        If Get_FTP_MasterFile() Then

            ' Uses the path stored by Get_FTP_MasterFile. It points at a fresh copy because that
            ' method deletes any old copy before downloading.
            MasterfilePath = My.Settings.MasterFilePath
            ' Reads the VERSION key of section ZALNOTIX_VERSION, passing "N" as the default and 5
            ' as the buffer length.
            Call Utils.GetPrivateProfileString("ZALNOTIX_VERSION", "VERSION", "N", StringBuilder, 5, MasterfilePath)
            ServerVersion = StringBuilder.ToString

            ' Val converts leading numeric text and gives 0 for text like "N", so a returned
            ' default compares as 0. With current "1.2", 1.2 < 0 is false and no update is
            ' reported; with server "1.5", 1.2 < 1.5 reports one.
            If Val(CurrentVersion) < Val(ServerVersion) Then
                VersionDifference = True
            Else
                VersionDifference = False
            End If
        Else

            ' Any failure to fetch the master file is treated as an available update.
            VersionDifference = True
        End If

        Return CType(VersionDifference, Integer)

    End Function
    ''' <summary>
    ''' Downloads the master update file into the local folder and returns True only when the file
    ''' exists afterwards. Both failure paths show a message box, so this runs with a user present.
    ''' </summary>
    Private Function Get_FTP_MasterFile() As Boolean

        Dim FilePath As String = LocalPath & ZALNOTIXUpdateFilename
        Dim Desc As String
        Dim StringBuilder As New System.Text.StringBuilder(256)
        Dim DownLoadString As String = HostPath & ZALNOTIXUpdateFilename
        Dim FileFlag As Boolean = False

        ' Removing the old copy first means the existence check after the download proves this
        ' attempt produced the file rather than an earlier run.
        If My.Computer.FileSystem.FileExists(FilePath) Then
            My.Computer.FileSystem.DeleteFile(FilePath)
        End If

        Try
            Dim ftpfileURI As Uri = New Uri(DownLoadString)
            Download_FtpFile(FilePath, New Uri(DownLoadString), userwrd, passwrd)
            ' Stored before the outcome is known, so the setting names the local path even when
            ' the download failed.
            My.Settings.MasterFilePath = FilePath
            If My.Computer.FileSystem.FileExists(FilePath) Then
                Desc = "SUCCESS"
                FileFlag = True
            Else
                Desc = "Unable to download version information from Server - Please check your internet connection"
                MsgBox(Desc, vbExclamation)
            End If
        Catch ex As Exception

            ' Deletes any partial file left by a failed transfer so later existence checks do not
            ' mistake it for a good download.
            If My.Computer.FileSystem.FileExists(FilePath) Then
                My.Computer.FileSystem.DeleteFile(FilePath)
            End If

            ' Lets pending UI messages run before the modal message box appears.
            Application.DoEvents()
            MsgBox("Unable to connect to server", vbCritical)
            Return False
        End Try
        Return FileFlag

    End Function
    ''' <summary>
    ''' Refreshes the master file, then compares CurrentVersion with the server version for the
    ''' model type. Type 1 has two server versions, type 2 has one, type 3 only shows a message, and
    ''' other types do nothing. True means the server version is higher; ModelName is not used.
    ''' </summary>
    Public Function Check_For_Update_File(ByVal ModelName As String, ByVal ModelType As Integer, ByVal CurrentVersion As String) As Boolean
        Dim Update As Boolean = False 'has update been found flag
        Dim Desc As String
        Dim StringBuilder As New System.Text.StringBuilder(256)
        Dim ServerVersion As String = ""
        Dim ServerVersion2 As String = ""


        ' The result is ignored, so the comparison below still runs when the master file could not
        ' be fetched.
        Get_FTP_MasterFile()  'get updated master file

        If ModelType = 1 Then    'falcon
            If Get_Server_Version(ModelType, ServerVersion, ServerVersion2) Then
                ' Keeps only the first space-separated token of the reported version, converted
                ' through Utils.StringToInt and back to text, so anything after a space is dropped
                ' before comparing.
                CurrentVersion = CStr(Extract_SoftwareVersion(CurrentVersion))

                ' The leading version number picks the branch. Values below 3 compare with the
                ' first server version (the FALCONV2 file); 3 or more compare with the second
                ' (FALCONV3).
                If Val(CurrentVersion) < 3 Then  'v2 , compare v2
                    ServerVersionSoftware = ServerVersion
                    If Val(CurrentVersion) < Val(ServerVersion) Then
                        Update = True
                    End If
                Else
                    ServerVersionSoftware = ServerVersion2 'v3 compare with v3
                    If Val(CurrentVersion) < Val(ServerVersion2) Then
                        Update = True
                    End If
                End If
            End If
        End If

        If ModelType = 2 Then    'kestrel
            ' The success flag is not checked. On failure ServerVersion stays "", and Val("") is
            ' 0, so a non-negative current version gives no update.
            Get_Server_Version(ModelType, ServerVersion)
            ServerVersionSoftware = ServerVersion
            If Val(CurrentVersion) < Val(ServerVersion) Then
                Update = True
            End If
        End If

        ' Returns False, although the master file has already been downloaded above.
        If ModelType = 3 Then    'dfd  NOT CURRENLTY USED
            Desc = "Software Updates are Not Available for this version of DFD"
            MsgBox(Desc, vbExclamation)

        End If

        Return Update

    End Function

    ''' <summary>
    ''' For model type 1 downloads two version files named by the FALCONV2 and FALCONV3 settings;
    ''' for type 2, one file named by KESTREL. It fills ServerVersion and ServerVersion2 in that
    ''' order and returns False at the first failed file. Any other type downloads nothing and
    ''' returns True.
    ''' </summary>
    Private Function Get_Server_Version(ByVal ModelType As Integer, ByRef ServerVersion As String, Optional ByRef ServerVersion2 As String = "") As Boolean
        'gets model version from server 
        Dim slen As Integer
        Dim FilePath As String
        Dim DownLoadString As String
        Dim FileFlag As Boolean
        Dim Desc As String
        Dim StringBuilder As New System.Text.StringBuilder(256)
        Dim DownLoadStringPartialString As String = ""
        ' Only indices 1 and 2 are used. Index 0 stays empty so the loop counter matches the model
        ' slot.
        Dim DownLoadfilename(2) As String
        Dim MaxNoModels As Integer = 0

        DownLoadString = ""
        Desc = ""
        'work out filename and paths
        If ModelType = 1 Then    'FALCON
            MaxNoModels = 2   'two versions
            DownLoadfilename(1) = My.Settings.FALCONV2
            DownLoadfilename(2) = My.Settings.FALCONV3
        End If
        If ModelType = 2 Then    'kestrel
            DownLoadfilename(1) = My.Settings.KESTREL
            MaxNoModels = 1
        End If

        For NoModels As Integer = 1 To MaxNoModels
            ' Keeps the part after the last '/'. For "Falcon/v3/ver.ini" the index is 9, plus one
            ' is 10, so the local name is "ver.ini"; a name without '/' gives -1 + 1 = 0 and is
            ' used whole.
            slen = DownLoadfilename(NoModels).LastIndexOf("/")
            slen = slen + 1
            FilePath = LocalPath & DownLoadfilename(NoModels).Substring(slen) 'local path
            ' The server path keeps the full setting value, folders included, under HostPath.
            DownLoadString = HostPath & DownLoadfilename(NoModels)  'server path

            If My.Computer.FileSystem.FileExists(FilePath) Then
                My.Computer.FileSystem.DeleteFile(FilePath)
            End If

            Try
                Dim ftpfileURI As Uri = New Uri(DownLoadString)
                FilePath = FilePath.Replace("/", "\")
                Download_FtpFile(FilePath, New Uri(DownLoadString), userwrd, passwrd)

                ' On success the reported version is the FullDownloadPath setting, not text read
                ' from the downloaded file. Slot 1 fills ServerVersion and slot 2 fills
                ' ServerVersion2.
                If My.Computer.FileSystem.FileExists(FilePath.ToString) Then
                    If NoModels = 1 Then
                        ServerVersion = My.Settings.FullDownloadPath
                    Else
                        ServerVersion2 = My.Settings.FullDownloadPath
                    End If
                Else
                    Desc = "Unable to download version information from Server - Please check your internet connection"
                    MsgBox(Desc, vbExclamation)
                    FileFlag = False
                    ' Returning here skips any remaining slot, so for type 1 a failure on the
                    ' first file leaves ServerVersion2 unchanged.
                    Return FileFlag
                End If
            Catch ex As Exception
                If My.Computer.FileSystem.FileExists(FilePath) Then
                    My.Computer.FileSystem.DeleteFile(FilePath)
                End If
                Application.DoEvents()
                MsgBox("Unable to connect to server", vbCritical)
                FileFlag = False
                Return FileFlag
            End Try

        Next

        Return True

    End Function

    ''' <summary>
    ''' Fetches the master update file to a .tmp copy and decides whether updates exist. If the user
    ''' agrees, it runs CheckforSWUpdates and download_updates for Kestrel, FalconV2 and FalconV3 in
    ''' that order, then refreshes the cached versions. The three labels receive progress text and
    ''' the resulting file name.
    ''' </summary>
    Private Sub Download_ALL_File(ByVal Label1 As Label, ByVal StatusLabel As Label, ByVal Downloadini As Label)
        Dim Local_Name As String = ""
        Dim ini_name As String = ""
        Dim Temp_name As String = ""
        Dim realfilename As String = ""
        Dim xflag As Integer = 0
        Dim FileVersion As Double
        Dim Temp As String = ""
        Dim Server_Version As Double
        Dim Response As String
        Dim StringBuilder As New System.Text.StringBuilder(256)
        Dim FullFileName As String = ""

        xflag = 0
        Temp_name = ZALNOTIXUpdateFilename
        xflag = InStr(Temp_name, ".")
        Label1.Text = ""
        StatusLabel.Text = ""
        ' The temp name is the master file name up to and including its first dot, plus "tmp". The
        ' dot in "ZALNOTIX3_UPDATE_FILE.ini" is character 22, so Left keeps 22 characters and
        ' yields "ZALNOTIX3_UPDATE_FILE.tmp". A name without a dot gives InStr 0 and just "tmp".
        Temp_name = LocalPath & Microsoft.VisualBasic.Strings.Left(Temp_name, xflag) & "tmp"
        ini_name = HostPath & ZALNOTIXUpdateFilename
        Local_Name = LocalPath & ZALNOTIXUpdateFilename

        ' A stale temp file is removed first so the existence check after the download reflects
        ' this attempt.
        If My.Computer.FileSystem.FileExists(Temp_name) Then
            My.Computer.FileSystem.DeleteFile(Temp_name)
        End If

        Application.DoEvents()
        Try
            Dim ftpfileURI As Uri = New Uri(ini_name)
            StatusLabel.Text = "Downloading :- "
            Download_FtpFile(Temp_name, New Uri(ini_name), userwrd, passwrd)

            If My.Computer.FileSystem.FileExists(Temp_name) Then
                StatusLabel.Text = "SUCCESS"
            Else
                StatusLabel.Text = "Unable to download version information from Server - Please check your internet connection"
                Exit Sub
            End If
        Catch ex As Exception
            If My.Computer.FileSystem.FileExists(Temp_name) Then
                My.Computer.FileSystem.DeleteFile(Temp_name)
            End If
            StatusLabel.Text = "ERROR"
            Application.DoEvents()
            MsgBox("Unable to connect to server", vbCritical)
            Exit Sub
        End Try

        ' With no local master file, the downloaded copy counts as new. It is promoted to the
        ' local name before the question is asked, so declining still keeps it.
        If My.Computer.FileSystem.FileExists(Local_Name) = False Then   'if no local update file 
            If My.Computer.FileSystem.FileExists(Temp_name) Then    '--- there is - copy it to the local update file
                My.Computer.FileSystem.CopyFile(Temp_name, Local_Name)
                My.Computer.FileSystem.DeleteFile(Temp_name)
                Response = "Updates are available - Do you wish to download the update?"
                If MsgBox(Response, vbYesNo) = vbYes Then 'yes
                    ' CheckforSWUpdates writes to StatusLabel without a null check, so StatusLabel
                    ' must not be Nothing here.
                    If CheckforSWUpdates("Kestrel", StatusLabel) Then
                        download_updates("Kestrel")
                    End If
                    If CheckforSWUpdates("FalconV2", StatusLabel) Then
                        download_updates("FalconV2")
                    End If
                    If CheckforSWUpdates("FalconV3", StatusLabel) Then
                        download_updates("FalconV3")
                    End If
                    ' Re-reads each model's DOWNLOAD_VER.txt after the downloads so the cached
                    ' versions match what is now on disk. A model without that file gets "N/A".
                    Set_FalconV2_SoftwareVersion((Get_Current_SWVersion("FalconV2")))
                    Set_FalconV3_SoftwareVersion((Get_Current_SWVersion("FalconV3")))
                    Set_Kestrel_SoftwareVersion((Get_Current_SWVersion("Kestrel")))
                    Downloadini.Text = My.Settings.FileNameLocal
                End If
            End If
        Else
            ' CDbl requires numeric text in both settings. The comparison uses these settings, not
            ' the contents of the downloaded temp file: local 3.1 against server 3.2 offers an
            ' update, and equal values report none.
            FileVersion = CDbl(My.Settings.FileNameLocal)
            Server_Version = CDbl(My.Settings.Download_File_Name)

            If Server_Version > FileVersion Then
                Response = "Updates are available - Do you wish to download the update?"

                If MsgBox(Response, vbYesNo) = vbYes Then 'yes
                    'SOFTWARE UPDATE 
                    If CheckforSWUpdates("Kestrel", StatusLabel) Then
                        download_updates("Kestrel")
                    End If
                    If CheckforSWUpdates("FalconV2", StatusLabel) Then
                        download_updates("FalconV2")
                    End If
                    If CheckforSWUpdates("FalconV3", StatusLabel) Then
                        download_updates("FalconV3")
                    End If
                    Set_FalconV2_SoftwareVersion((Get_Current_SWVersion("FalconV2")))
                    Set_FalconV3_SoftwareVersion((Get_Current_SWVersion("FalconV3")))
                    Set_Kestrel_SoftwareVersion((Get_Current_SWVersion("Kestrel")))
                    ' The local master file is replaced only after the model updates have run. On
                    ' a refusal the old file stays, and the temp copy is left until the next run
                    ' deletes it.
                    My.Computer.FileSystem.DeleteFile(Local_Name)
                    My.Computer.FileSystem.CopyFile(Temp_name, Local_Name)
                    My.Computer.FileSystem.DeleteFile(Temp_name)
                    Downloadini.Text = My.Settings.FileNameLocal
                End If
            Else
                Response = "No Updates Are available"
                MsgBox(Response)
            End If
        End If

    End Sub

    ''' <summary>
    ''' For one model, downloads the server DOWNLOAD.ini to DOWNLOAD.tmp in the model's local
    ''' folder. Returns True when there is no local DOWNLOAD.ini yet or the downloaded version beats
    ''' the local one; any download failure returns False. StatusLabel is written without a null
    ''' check, so it must be supplied.
    ''' </summary>
    Private Function CheckforSWUpdates(ByVal ModelType As String, Optional ByVal StatusLabel As Label = Nothing, Optional ByVal StatusLabel1 As Label = Nothing) As Boolean
        'check for software updates first download downloads.ini file
        'then download the model hex files section
        Dim local_name As String = ""
        Dim ini_name As String = ""
        Dim temp_name As String = ""
        Dim realFilename As String = ""
        Dim Checkfilename As String = "DOWNLOAD.ini"
        Dim xflag As Integer = 0
        Dim Desc As String = ""
        Dim ModelFolderFlag As String = ""
        Dim FolderFlag As String = ""
        Dim UpdateFlag As Boolean = False
        Dim Local_Model_Version As Double
        Dim Downloaded_Model_Version As Double


        Dim UM_Username As String = "ftpuser"
        Dim UM_Password As String = "PASSWORD_PLACEHOLDER"

        xflag = 0
        ModelFolderFlag = ""
        FolderFlag = ""

        ' An unknown model type leaves both folder parts empty. The local folder then becomes the
        ' application data folder itself, and the server folder becomes the root.
        If ModelType = "FalconV2" Then
            ' FalconV2 has a server folder of its own, while FalconV3 uses the plain Falcon
            ' folder.
            ModelFolderFlag = "\Falcon HexFiles\FALCON V2\"
            FolderFlag = "Falcon_V2/"
        End If
        If ModelType = "FalconV3" Then
            ModelFolderFlag = "\Falcon HexFiles\FALCON V3\"
            FolderFlag = "Falcon/"
        End If
        If ModelType = "Kestrel" Then
            ModelFolderFlag = "\Kestrel HexFiles\"
            FolderFlag = "Kestrel/"
        End If

        local_name = Application.UserAppDataPath & ModelFolderFlag   'path where hexfiles will be stored
        ini_name = "ftp://ftp.updates.example/" & FolderFlag

        'CHECK DOWNOADS.INI FILE FOR UPDATES
        realFilename = Checkfilename
        xflag = InStr(realFilename, ".")
        If StatusLabel1 IsNot Nothing Then StatusLabel1.Text = ""
        StatusLabel.Text = ""
        ' "DOWNLOAD.ini" has its dot at character 9, so the temp file is "DOWNLOAD.tmp" in the
        ' model folder. Despite its name, temp_name holds the permanent DOWNLOAD.ini path.
        realFilename = local_name & Microsoft.VisualBasic.Strings.Left(realFilename, xflag) & "tmp"
        ini_name = ini_name & Checkfilename
        temp_name = local_name & Checkfilename


        If My.Computer.FileSystem.FileExists(realFilename) Then
            My.Computer.FileSystem.DeleteFile(realFilename)
        End If

        Application.DoEvents()
        Try
            Dim ftpfileURI As Uri = New Uri(ini_name)
            StatusLabel.Text = "Downloading :- "

            Download_FtpFile(realFilename, New Uri(ini_name), UM_Username, UM_Password)

            If My.Computer.FileSystem.FileExists(realFilename) Then
                StatusLabel.Text = "SUCCESS"
            Else
                StatusLabel.Text = "Unable to download version information from Server - Please check your internet connection"
                ' Exit Function returns the default Boolean, False, so a failed download reports
                ' no update.
                Exit Function
            End If
        Catch ex As Exception
            If My.Computer.FileSystem.FileExists(realFilename) Then
                My.Computer.FileSystem.DeleteFile(realFilename)
            End If
            StatusLabel.Text = "ERROR"
            Application.DoEvents()
            MsgBox("Unable to connect to server", vbCritical)
            Exit Function
        End Try

        ' On the first run for this model, the downloaded copy becomes DOWNLOAD.ini and an update
        ' is reported without any version comparison.
        If My.Computer.FileSystem.FileExists(temp_name) = False Then   'if no local DOWNLOAD.ini file 
            If My.Computer.FileSystem.FileExists(realFilename) Then    '--- there is - copy it to DOWNLOAD.ini
                My.Computer.FileSystem.CopyFile(realFilename, temp_name)
                My.Computer.FileSystem.DeleteFile(realFilename)
                UpdateFlag = True
            Else
                MsgBox("The following file does not exist:-" & vbCrLf & vbCrLf & Checkfilename & vbCrLf & vbCrLf & "Please download to following location :-" & vbCrLf & vbCrLf & Application.UserAppDataPath & ModelFolderFlag, vbOKOnly)
            End If
        Else  ' there's a local DOWNLOAD.ini file

            Dim localpath_O As String
            Dim arrFilePath As String()
            Dim length As Long

            localpath_O = My.Computer.FileSystem.ReadAllText(temp_name)  'read tmp file
            localpath_O = Replace(localpath_O, vbCr, "")
            arrFilePath = Split(localpath_O, vbLf)   'load array with local file and read it into Download_file(0)
            length = CLng(Val(UBound(arrFilePath)))
            ' Both files are split into lines after carriage returns are removed, so CRLF and LF
            ' files give the same lines. FileSize holds the upper bound, which is one less than
            ' the line count.
            With DFD_Download_File(0)
                .FileName = Checkfilename
                .FileSize = length
                .FileArray = arrFilePath
            End With

            If My.Computer.FileSystem.FileExists(realFilename) = False Then    '--- that doesnt exist
                MsgBox("The following file does not exist:-" & vbCrLf & vbCrLf & realFilename & vbCrLf & vbCrLf & "Please download to following location :-" & vbCrLf & vbCrLf & Application.UserAppDataPath & ModelFolderFlag, vbOKOnly)
            Else
                localpath_O = My.Computer.FileSystem.ReadAllText(realFilename)  'read tmp file
                localpath_O = Replace(localpath_O, vbCr, "")
                arrFilePath = Split(localpath_O, vbLf)   'load array with local file and read it into Download_file(1)
                length = CLng(Val(UBound(arrFilePath)))
                With DFD_Download_File(1)
                    .FileName = Checkfilename
                    .FileSize = length
                    .FileArray = arrFilePath
                End With
            End If

            ' The versions compared come from DOWNLOAD_VER.txt and DOWNLOAD_VER.tmp through
            ' Get_Current_SWVersion, not from the two DOWNLOAD files loaded above. A missing file
            ' yields "N/A" before Utils.StringOutNumbers and Val turn it into a number.
            Local_Model_Version = Val(Utils.StringOutNumbers(Get_Current_SWVersion(ModelType))) 'get current local version
            Downloaded_Model_Version = Val(Utils.StringOutNumbers(Get_Current_SWVersion(ModelType, "New"))) 'get actual dowlnoaded software version

            ' Only a strictly greater downloaded version counts. For example, 2.3 against 2.1
            ' promotes DOWNLOAD.tmp to DOWNLOAD.ini and returns True, while equal versions leave
            ' both files in place and return False.
            If Downloaded_Model_Version > Local_Model_Version Then
                UpdateFlag = True
                My.Computer.FileSystem.DeleteFile(temp_name)
                My.Computer.FileSystem.CopyFile(realFilename, temp_name)
                My.Computer.FileSystem.DeleteFile(realFilename)

            Else
                UpdateFlag = False
            End If
        End If

        Return UpdateFlag
    End Function

    ''' <summary>
    ''' Downloads every unit hex file and language file that Load_DLnames_file lists for the model,
    ''' plus usbload.hex and Falconusbhost.hex, each to a .tmp name first. Only then are the
    ''' finished temp files renamed over the real ones, so a failed transfer leaves the previous
    ''' file in place.
    ''' </summary>
    Private Sub download_updates(ByVal ModelType As String, _
                           Optional ByVal StatusLabel1 As Label = Nothing, _
                           Optional ByVal StatusLabel2 As Label = Nothing)

        Dim ini_name As String = ""
        Dim temp_name As String = ""
        Dim realFilename As String = ""
        Dim xflag As Integer = 0
        Dim ModelFolderFlag As String = ""
        Dim FolderFlag As String = ""
        Dim UM_Username As String = "ftpuser"
        Dim UM_Password As String = "PASSWORD_PLACEHOLDER"
        Dim i As Integer
        Dim LocalPath As String = ""
        Dim DownPath As String = ""
        Dim message As String = ""
        Dim filenames(100) As String 'array to copy all filenames to 
        Dim Noitems As Integer = 0
        Dim GEname As String = "The following files were downloaded:-" & vbCrLf

        ' A missing label is replaced by a new label that is never shown, so the status writes
        ' below need no null checks.
        If StatusLabel1 Is Nothing Then StatusLabel1 = New Label
        If StatusLabel2 Is Nothing Then StatusLabel2 = New Label

        If ModelType = "FalconV2" Then
            ' This differs only in letter case from the folder used by CheckforSWUpdates. On a
            ' case-insensitive file system, such as the usual Windows one, both name the same
            ' folder.
            ModelFolderFlag = "\Falcon HexFiles\Falcon V2\"
            FolderFlag = "Falcon_V2/"
        End If
        If ModelType = "FalconV3" Then
            ModelFolderFlag = "\Falcon HexFiles\FALCON V3\"
            FolderFlag = "Falcon/"
        End If

        If ModelType = "Kestrel" Then
            ModelFolderFlag = "\Kestrel HexFiles\"
            FolderFlag = "Kestrel/"
        End If


        LocalPath = Application.UserAppDataPath & ModelFolderFlag   'path where hexfiles will be stored
        DownPath = "ftp://ftp.updates.example/" & FolderFlag

        ' Fills the Models lists and their upper bounds from DOWNLOAD_VER.txt. A list with no
        ' entries gets an upper bound of -1, and the matching loop below does not run.
        Call Load_DLnames_file(ModelType)

        'download files with correct version numbers
        For i = 0 To Models.Get_MaxUnitNames
            ' Names with a folder part or invalid characters are skipped, so every download stays
            ' inside the model folder.
            If Not IsPlainFileName(Models.Get_UnitDetails(i).HexFileName) Then
                StatusLabel1.Text = "ERROR"
                Continue For
            End If
            realFilename = Models.Get_UnitDetails(i).HexFileName
            xflag = InStr(realFilename, ".")
            ' The temp name is the part up to and including the first dot, plus "tmp", so
            ' "unit.v2.hex" becomes "unit.tmp". Names that match up to their first dot share one
            ' temp file.
            realFilename = Microsoft.VisualBasic.Left(realFilename, xflag) & "tmp"
            temp_name = LocalPath & realFilename
            ini_name = DownPath & Models.Get_UnitDetails(i).HexFileName

            If My.Computer.FileSystem.FileExists(temp_name) Then
                My.Computer.FileSystem.DeleteFile(temp_name)
            End If
            Try
                Dim ftpfileURI As Uri = New Uri(ini_name)

                message = "Downloading :- "
                StatusLabel1.Text = message
                StatusLabel2.Text = Models.Get_UnitDetails(i).HexFileName
                Download_FtpFile(temp_name, New Uri(ini_name), UM_Username, UM_Password)
                StatusLabel1.Text = message
                StatusLabel1.Text = "SUCCESS"
                StatusLabel2.Text = ""
                GEname = GEname & vbCrLf & Models.Get_UnitDetails(i).HexFileName
                ' Only successful downloads are recorded. The filenames array has slots 0 to 100,
                ' so units, languages and the two fixed files together must not exceed 101
                ' entries.
                filenames(Noitems) = Models.Get_UnitDetails(i).HexFileName
                Noitems = Noitems + 1
            Catch ex As Exception
                If My.Computer.FileSystem.FileExists(temp_name) Then
                    My.Computer.FileSystem.DeleteFile(temp_name)
                End If
                StatusLabel1.Text = "ERROR"
            End Try
        Next

        For i = 0 To Models.Get_MaxLangNames
            If Not IsPlainFileName(Models.Get_Language(i).LanguageFile) Then
                StatusLabel2.Text = "ERROR"
                Continue For
            End If
            realFilename = Models.Get_Language(i).LanguageFile
            xflag = InStr(realFilename, ".")
            realFilename = Microsoft.VisualBasic.Left(realFilename, xflag) & "tmp"
            temp_name = LocalPath & realFilename
            ini_name = DownPath & Models.Get_Language(i).LanguageFile

            If My.Computer.FileSystem.FileExists(temp_name) Then
                My.Computer.FileSystem.DeleteFile(temp_name)
            End If
            Try

                message = "Downloading :- "
                StatusLabel1.Text = message
                StatusLabel2.Text = Models.Get_Language(i).LanguageFile
                Download_FtpFile(temp_name, New Uri(ini_name), UM_Username, UM_Password)
                StatusLabel1.Text = "SUCCESS"
                StatusLabel2.Text = ""
                GEname = GEname & vbCrLf & Models.Get_Language(i).LanguageFile
                filenames(Noitems) = Models.Get_Language(i).LanguageFile
                Noitems = Noitems + 1
            Catch ex As Exception
                If My.Computer.FileSystem.FileExists(temp_name) Then
                    My.Computer.FileSystem.DeleteFile(temp_name)
                End If
                StatusLabel2.Text = "ERROR"
            End Try

        Next


        'get usbload.hex
        realFilename = "usbload.hex"
        xflag = InStr(realFilename, ".")
        realFilename = Microsoft.VisualBasic.Left(realFilename, xflag) & "tmp"
        temp_name = LocalPath & realFilename
        ini_name = DownPath & "usbload.hex"
        If My.Computer.FileSystem.FileExists(temp_name) Then
            My.Computer.FileSystem.DeleteFile(temp_name)
        End If
        Try
            message = "Downloading :- "
            StatusLabel1.Text = message
            ' For the two fixed files the second label shows the temp name, while the loops above
            ' show the real name.
            StatusLabel2.Text = realFilename
            Download_FtpFile(temp_name, New Uri(ini_name), UM_Username, UM_Password)
            StatusLabel1.Text = "SUCCESS"
            StatusLabel2.Text = ""
            GEname = GEname & vbCrLf & "usbload.hex"
            filenames(Noitems) = "usbload.hex"
            Noitems = Noitems + 1
        Catch ex As Exception
            If My.Computer.FileSystem.FileExists(temp_name) Then
                My.Computer.FileSystem.DeleteFile(temp_name)
            End If
            StatusLabel2.Text = "ERROR"
        End Try

        'get Falconusbhost.hex
        realFilename = "Falconusbhost.hex"
        xflag = InStr(realFilename, ".")
        realFilename = Microsoft.VisualBasic.Left(realFilename, xflag) & "tmp"
        temp_name = LocalPath & realFilename
        ini_name = DownPath & "Falconusbhost.hex"
        If My.Computer.FileSystem.FileExists(temp_name) Then
            My.Computer.FileSystem.DeleteFile(temp_name)
        End If
        Try
            message = "Downloading :- "
            StatusLabel1.Text = message
            StatusLabel2.Text = realFilename
            Download_FtpFile(temp_name, New Uri(ini_name), UM_Username, UM_Password)
            StatusLabel1.Text = "SUCCESS"
            StatusLabel2.Text = ""
            GEname = GEname & vbCrLf & "Falconusbhost.hex"
            filenames(Noitems) = "Falconusbhost.hex"
            Noitems = Noitems + 1
        Catch ex As Exception
            If My.Computer.FileSystem.FileExists(temp_name) Then
                My.Computer.FileSystem.DeleteFile(temp_name)
            End If
            StatusLabel2.Text = "ERROR"
        End Try

        'rename tmp to actual hex file
        temp_name = Application.UserAppDataPath & ModelFolderFlag
        ' RenameFile takes a bare new name rather than a path, which is why filenames(i) is
        ' passed. It fails when a file with that name already exists, so any existing file is
        ' deleted first. Temp files missing because their download failed are skipped.
        For i = 0 To Noitems - 1
            temp_name = filenames(i)    'actual hex file name
            realFilename = filenames(i)
            xflag = InStr(realFilename, ".")
            realFilename = Microsoft.VisualBasic.Left(realFilename, xflag) & "tmp"   ' actual tmp file name
            realFilename = LocalPath & realFilename     ' add actual path
            temp_name = LocalPath & temp_name
            If My.Computer.FileSystem.FileExists(realFilename) Then
                If My.Computer.FileSystem.FileExists(temp_name) Then
                    My.Computer.FileSystem.DeleteFile(temp_name)
                End If
                My.Computer.FileSystem.RenameFile(realFilename, filenames(i))
            End If
        Next

        ' Passing an empty model type leaves the model folder part empty. This reads
        ' DOWNLOAD_VER.txt from the application data folder itself, not from this model's folder.
        StatusLabel2.Text = Get_Current_SWVersion("")
        StatusLabel1.Text = "Software Version :"

        MsgBox(GEname)
    End Sub

    ''' <summary>
    ''' Returns False for Nothing, "", "." and "..", and for any character in
    ''' Path.GetInvalidFileNameChars, which on Windows includes both slash characters. Names like
    ''' "..\x.hex" or "sub/x.hex" are therefore rejected.
    ''' </summary>
    Private Function IsPlainFileName(ByVal Name As String) As Boolean
        'a file name without any folder part, so it stays inside the model folder
        If String.IsNullOrEmpty(Name) Then Return False
        If Name.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) >= 0 Then Return False
        Return Name <> "." AndAlso Name <> ".."
    End Function

    ''' <summary>
    ''' Returns the line after the first "SWVersion" line in the model's DOWNLOAD_VER.txt, or in
    ''' DOWNLOAD_VER.tmp for any CurrentDownload other than "Current". Returns "N/A" when the file
    ''' is missing and "0.0" when no such pair is found.
    ''' </summary>
    Private Function Get_Current_SWVersion(ByVal ModelType As String, Optional ByVal CurrentDownload As String = "Current") As String
        Dim localpath As String = ""
        Dim SWversionfilepath As String = ""
        Dim SWversionfilename As String = "DOWNLOAD_VER.txt"
        Dim ModelFolderFlag As String = ""
        Dim CheckFilepath As String = ""
        ' Only element 1 is used.
        Dim SwArray(1) As File_Info_DFD
        Dim currentSWversion As String

        If CurrentDownload = "Current" Then
            SWversionfilename = "DOWNLOAD_VER.txt"
        Else
            SWversionfilename = "DOWNLOAD_VER.tmp"
        End If

        If ModelType = "FalconV2" Then
            ModelFolderFlag = "\Falcon HexFiles\Falcon V2\"
        End If

        If ModelType = "FalconV3" Then
            ModelFolderFlag = "\Falcon HexFiles\FALCON V3\"
        End If


        If ModelType = "Kestrel" Then
            ModelFolderFlag = "\Kestrel HexFiles\"
        End If

        localpath = Application.UserAppDataPath & ModelFolderFlag
        SWversionfilepath = localpath & SWversionfilename
        currentSWversion = "0.0"

        If Not My.Computer.FileSystem.FileExists(SWversionfilepath) Then
            currentSWversion = "N/A"  'file doesnt existc
            Return currentSWversion
        End If

        Dim localpath_O As String
        Dim arrFilePath As String()
        Dim length As Long
        Dim i As Long

        localpath_O = My.Computer.FileSystem.ReadAllText(SWversionfilepath)  'read tmp file
        localpath_O = Replace(localpath_O, vbCr, "")
        arrFilePath = Split(localpath_O, vbLf)   'load array with local file
        length = CLng(Val(UBound(arrFilePath)))

        With SwArray(1)
            .FileName = SWversionfilename
            .FileSize = length
            .FileArray = arrFilePath
        End With

        'go through arrays and find sw version
        Dim Temp As String = ""
        ' For example, "SWVersion\r\n2.15\r\n" becomes the lines "SWVersion", "2.15" and "" with
        ' upper bound 2. At i = 0 the marker matches, i moves to 1 to read "2.15", then i is set
        ' to 2 so the Next step ends the loop.
        For i = 0 To SwArray(1).FileSize
            Temp = Trim(SwArray(1).FileArray(CInt(i)))
            If Temp <> "" Then
                ' The i < FileSize test stops a marker on the last line from reading past the
                ' array; such a file returns "0.0".
                If Temp = "SWVersion" AndAlso i < SwArray(1).FileSize Then
                    i = i + 1
                    currentSWversion = Trim(SwArray(1).FileArray(CInt(i)))
                    i = SwArray(1).FileSize
                End If
            End If
        Next i

        Return currentSWversion
    End Function

    ''' <summary>
    ''' The expected layout is a "SWVersion" line followed by the version, and "SystemModel" and
    ''' "SystemLang" sections of name;file lines, each section closed by an "END" line. Models and
    ''' languages are numbered from 0 in file order.
    ''' </summary>
    Public Sub Load_DLnames_file(ByVal ModelType As String)
        'reads the local version file of the model and loads the model and language names into the models module

        Dim DLString As String = ""
        Dim dquoteflag As Integer = 0
        Dim dline As Integer = 0
        Dim commaflag As Integer = 0
        Dim Localpath As String = ""
        Dim URL_Address As String = ""
        Dim downloadpath As String = ""
        Dim LocalFilename As String = ""
        Dim DLfilepath As String = ""
        Dim Checkfilename As String = ""
        Dim DLfilename As String = ""
        Dim HexFilename As String = ""
        Dim LanguageFile As String = ""
        Dim LocalDownloadString As String = ""
        Dim LocalDownloadString2 As String = ""
        Dim ModelFolderFlag As String = ""
        Dim FolderFlag As String = ""

        Checkfilename = "DOWNLOAD_VER.txt"
        If ModelType = "FalconV2" Then
            ModelFolderFlag = "\Falcon HexFiles\Falcon V2\"
            FolderFlag = "Falcon_V2/"
        End If
        If ModelType = "FalconV3" Then
            ModelFolderFlag = "\Falcon HexFiles\FALCON V3\"
            FolderFlag = "Falcon/"
        End If


        If ModelType = "Kestrel" Then
            ModelFolderFlag = "\Kestrel HexFiles\"
            FolderFlag = "Kestrel/"
        End If

        dline = 0

        Localpath = Application.UserAppDataPath & ModelFolderFlag   'path where hexfiles will be stored
        URL_Address = "http://www.updates.example/" & FolderFlag
        'gets the  ini file downloaded from the URL address and extracts the delimited filenames within these files


        'read the DLnames file  
        DLfilepath = Localpath & Checkfilename

        'extract the model name(s) version name and name of file to download

        If Not My.Computer.FileSystem.FileExists(DLfilepath) Then
            ' Without the version file, Models.Load_Unit_Names is called instead and no list
            ' bounds are set here.
            Models.Load_Unit_Names()
            Exit Sub
        End If

        Dim localpath_O As String
        Dim arrFilePath As String()
        Dim length As Long
        Dim i As Long
        Dim SoftwareVersion As String = ""

        localpath_O = My.Computer.FileSystem.ReadAllText(DLfilepath)  'read tmp file
        localpath_O = Replace(localpath_O, vbCr, "")
        arrFilePath = Split(localpath_O, vbLf)   'load array with local file and read it into Download_file(0)
        length = CLng(Val(UBound(arrFilePath)))

        ' Reuses slot 0 of the shared DFD_Download_File array, overwriting whatever
        ' CheckforSWUpdates left there.
        With DFD_Download_File(0)
            .FileName = Checkfilename
            .FileSize = length
            .FileArray = arrFilePath
        End With

        'go through arrays and find fields pertinent to ths model and put into modules
        Dim Temp As String = ""
        Dim SoftwareVerNo As String = ""
        Dim ModelName As String = ""
        Dim ModelFile As String = ""
        Dim LanguageName As String = ""
        Dim Langfilename As String = ""
        Dim OSName As String = ""
        Dim LangNo As Integer = 0
        Dim ModelNo As Integer = 0

        For i = 0 To DFD_Download_File(0).FileSize
            Temp = Trim(DFD_Download_File(0).FileArray(CInt(i)))
            If Temp <> "" Then
                If Temp = "SWVersion" Then
                    i = i + 1
                    ' The version value is read here but not passed on from this method.
                    SoftwareVerNo = Trim(DFD_Download_File(0).FileArray(CInt(i)))
                End If
                If Temp = "SystemModel" Then
                    'get a model name and file here and store it in model module
                    i = i + 1   'next line to read
                    Temp = Trim(DFD_Download_File(0).FileArray(CInt(i)))
                    ' Entries are read until a line that trims to "END". Blank lines inside a
                    ' section are skipped without using up a number.
                    Do While Not Temp = "END" And i <= DFD_Download_File(0).FileSize
                        If Temp <> "" Then
                            ' Each entry needs a ';'. For "\"Unit A\";\"ua.hex\"", InStr gives 9,
                            ' Left keeps 8 characters and Mid starts at 10; removing the double
                            ' quotes gives Unit A and ua.hex. The 4 passed to Add_UnitDetails is
                            ' the same for every entry.
                            commaflag = InStr(Temp, ";")
                            ModelName = Microsoft.VisualBasic.Left(Temp, commaflag - 1)
                            ModelFile = Microsoft.VisualBasic.Mid(Temp, commaflag + 1)
                            ModelName = Replace(ModelName, Chr(34), "")
                            ModelFile = Replace(ModelFile, Chr(34), "")
                            Call Models.Add_UnitDetails(ModelNo, ModelName, 4, ModelFile)
                            ModelNo = ModelNo + 1
                        End If
                        i = i + 1
                        Temp = Trim(DFD_Download_File(0).FileArray(CInt(i)))
                    Loop
                End If

                If Temp = "SystemLang" Then
                    i = i + 1   'next line to read
                    Temp = Trim(DFD_Download_File(0).FileArray(CInt(i)))
                    Do While Not Temp = "END" And i <= DFD_Download_File(0).FileSize    'until an END is detected
                        If Temp <> "" Then
                            commaflag = InStr(Temp, ";")
                            LanguageName = Microsoft.VisualBasic.Left(Temp, commaflag - 1)
                            Langfilename = Microsoft.VisualBasic.Mid(Temp, commaflag + 1)
                            LanguageName = Replace(LanguageName, Chr(34), "")
                            Langfilename = Replace(Langfilename, Chr(34), "")
                            Call Models.Add_Language(LangNo, LanguageName, Langfilename)
                            LangNo = LangNo + 1
                        End If
                        i = i + 1
                        Temp = Trim(DFD_Download_File(0).FileArray(CInt(i)))
                    Loop
                End If
            End If
        Next i
        ' Stores upper bounds, not counts: three models give 2, and none gives -1, which makes the
        ' download loops run zero times.
        Call Models.Set_MaxUnitNames(ModelNo - 1)
        Call Models.Set_MaxLangNames(LangNo - 1)

    End Sub

    ''' <summary>
    ''' Only the text before the first space is passed to Utils.StringToInt. An empty input still
    ''' gives one empty token.
    ''' </summary>
    Private Function Extract_SoftwareVersion(ByVal SoftwareVersionString As String) As Double
        Dim Version As Double
        Dim SoftwareVersionArray As String()

        SoftwareVersionArray = Split(SoftwareVersionString, " ")
        Version = Utils.StringToInt(SoftwareVersionArray(0))
        Return Version
    End Function

    Public Function GetRequiredHexFilename(ByVal ModelName As String, ByVal MasterfilePath As String) As String
        'works out the filename of the hex file requiored - depends on version of falcon detected 
        'and checks whether a supported version has been detected
        Dim DownLoadstring As String
        Dim StringBuilder As New System.Text.StringBuilder(256)
        Dim ModelNames As String = ""
        Dim HexFilename As String = ""
        Dim Hexfilenumber As String = ""
        Dim HexFilerequired As String = ""
        Dim counter As Integer = 0
        Dim found As Integer = 0


        counter = 0
        HexFilename = ""

        ' The loop bound is the MasterFilePath setting converted to an integer, so the loop runs
        ' counter + 1 times. The result stays "" when ModelName never occurs in that setting.
        counter = CType(My.Settings.MasterFilePath, Integer) 'read max number of units from settings file


        For j As Integer = 0 To counter
            ModelNames = "Unit_" & j
            If InStr(My.Settings.MasterFilePath, ModelName) <> 0 Then   'if the model name occurs in the comple ist of names  = returns the model name  e.g. Falcon ie s/n
                Dim line1 As String()
                line1 = Split(StringBuilder.ToString, ",")
                HexFilename = line1(3)
            End If
        Next
        'now have actual name of thing

        Return HexFilename
    End Function

    ''' <summary>
    ''' Fetches the file at RemoteUri over FTP into LocalFile, logging in as User with Password.
    ''' Callers catch a failed transfer and then check that LocalFile exists.
    ''' </summary>
    Public Sub Download_FtpFile(ByVal LocalFile As String, ByVal RemoteUri As Uri, ByVal User As String, ByVal Password As String)
        ' WebClient uses FTP because RemoteUri has the ftp scheme, throws a WebException when the
        ' transfer fails, and is disposed when the Using block ends.
        Using Client As New Net.WebClient
            Client.Credentials = New Net.NetworkCredential(User, Password)
            Client.DownloadFile(RemoteUri, LocalFile)
        End Using
    End Sub

End Module
