' Loads a text data file into a PCDataFile slot. It reads every line into a buffer, resets the
' slot's stores, then passes each line to TranslateLine, which fills one Master_Struct shared
' across lines and sets a record type. Type 1 records go to Alogs, type 2 to Panels and type 3 to
' DFDBScan, each at a slot index that is also written as its PanelID. Errors are shown in message
' boxes rather than thrown to the caller.
Partial Public Module DataStructures

#Region "Declare Data Structures"

#End Region

    ''' <summary>
    ''' FileDest defaults to -2, which asks IsFileFree for a slot; any other value is used as the
    ''' slot number directly.
    ''' </summary>
    Public Sub ReadDatafromFile(ByVal filename As String, Optional ByVal FileDest As Integer = -2)
        ' The buffer holds 100001 lines; a longer file raises IndexOutOfRangeException, which is
        ' handled below.
        Dim T(100000) As String
        Dim i As Integer
        i = 0
        Dim TF As Boolean
        Dim PT As Integer
        Dim DataType As Integer
        Dim MS As Master_Struct
        Dim DFDPosition As Integer
        Dim FileNo As Integer = 0
        DFDPosition = 0

        Try

            If FileDest = -2 Then
                FileNo = IsFileFree()
            Else
                FileNo = FileDest
            End If

            ' A result of -1 means no file slot is free, so nothing is read.
            If FileNo = -1 Then
                MsgBox(My.Resources.RS_FilesFullMessage)
                Exit Sub
            End If

            Using sr As New IO.StreamReader(filename)

                ' Loop through all lines until end of file is reached.
                Do While sr.EndOfStream = False

                    ' Read next line into variable.
                    T(i) = sr.ReadLine()

                    ' Always increment to track array size.
                    i = i + 1

                Loop
            End Using

            DataType = 0
            ' Gives records an Alog slot before any TranslateLine call has returned True.
            DFDPosition = Utils.GetNextFreeAlogSlot(FileNo)

            'Initialise before used
            InitialiseDFDTypeStruct(MS.AlogPanel)
            InitialiseDFDBscanStruct(MS.BScan)
            ReInitialise_PCDataFileStruct(FileNo, 4)
            InitialiseBScan(FileNo, 100)


            'Loop through all items in the array.
            Do While PT <> i
                PCDataFile(FileNo).IsLoaded = True
                PCDataFile(FileNo).Filename = filename

                ' When TF is True a new slot is taken; otherwise the current slot is overwritten
                ' with the updated record, so consecutive lines can build one entry.
                TF = TranslateLine(T(PT), MS, DataType)
                If DataType = 1 Then
                    If TF = True Then
                        DFDPosition = Utils.GetNextFreeAlogSlot(FileNo)
                    End If

                    PCDataFile(FileNo).Alogs(DFDPosition) = CopyDFDType(MS.AlogPanel)
                    PCDataFile(FileNo).Alogs(DFDPosition).IsValid = True
                    PCDataFile(FileNo).Alogs(DFDPosition).PanelID.Value = CStr(DFDPosition)

                ElseIf DataType = 2 Then
                    If TF = True Then
                        DFDPosition = Utils.GetNextFreePanelSlot(FileNo)
                    End If

                    PCDataFile(FileNo).Panels(DFDPosition) = CopyDFDType(MS.AlogPanel)
                    PCDataFile(FileNo).Panels(DFDPosition).IsValid = True
                    PCDataFile(FileNo).Panels(DFDPosition).PanelID.Value = CStr(DFDPosition)
                ElseIf DataType = 3 Then
                    If TF = True Then
                        DFDPosition = Utils.GetNextFreeBScanSlot(FileNo)
                    End If

                    PCDataFile(FileNo).DFDBScan(DFDPosition) = CopyDFDType(MS.BScan)
                    PCDataFile(FileNo).DFDBScan(DFDPosition).IsValid = True
                    PCDataFile(FileNo).DFDBScan(DFDPosition).PanelID.Value = CStr(DFDPosition)
                End If
                PT = PT + 1
            Loop

        Catch ex As OutOfMemoryException
            MsgBox("Out of memory, try to close unused .dfd files")

        Catch ex As IndexOutOfRangeException
            MsgBox("Index Out Of Range: the file contains too many line")

        Catch ex As Exception
            MsgBox(My.Resources.RS_ErrorCode & "3008 - Error Reading File Data " & CStr(PT))
            ' The slot is marked unloaded only if some lines were read, since the loop sets
            ' IsLoaded.
            If i > 0 Then
                PCDataFile(FileNo).IsLoaded = False
            End If

        End Try
    End Sub


    ''' <summary>
    ''' Returns its argument; the overloads let the loop use one call for both record kinds.
    ''' </summary>
    Public Function CopyDFDType(ByVal DFD As DFDType) As DFDType
        Dim P As DFDType = DFD
        Return P

    End Function
    Public Function CopyDFDType(ByVal DFD As T_BScanStore) As T_BScanStore
        Dim P As T_BScanStore = DFD
        Return P

    End Function
End Module
