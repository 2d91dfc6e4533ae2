Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.Excel


Module WordModule
    ''' <summary>
    ''' Declared WithEvents so that Word_Quit receives Word's Quit event whether Word is closed from
    ''' code or by the user.
    ''' </summary>
    Private WithEvents Word As Microsoft.Office.Interop.Word.Application
    Dim Excel As Microsoft.Office.Interop.Excel.Application
    Dim doc As Microsoft.Office.Interop.Word.Document
    ''' <summary>
    ''' Filled from the save dialog in Create_WordDocument; ShowDocument reopens this path.
    ''' </summary>
    Dim fName As String = "" 'File to open
    ''' <summary>
    ''' Guards ShowDocument, SaveDocument and Export_Alog. It is set once a document exists and
    ''' cleared on save, on quit, or on failure.
    ''' </summary>
    Dim Word_Document_Open As Boolean = False
    ''' <summary>
    ''' Code sets this to False just before quitting Word itself, so Word_Quit skips its "closed"
    ''' message; Word_Quit then sets it back to True.
    ''' </summary>
    Dim PrintMsgOnQuitDocument As Boolean = True
    Dim Dlg_FileSave As SaveFileDialog
    Dim WordVersion As String

    Const Heading1 = 63
    Const Normal = 192
    Const Heading2 = 64

    Public Function Does_StyleExist(ByVal Stylename As String) As Boolean

        Return 0

    End Function


    ''' <summary>
    ''' Opens the saved file again in the running Word instance, but only while the flag is set and
    ''' a file path was chosen.
    ''' </summary>
    Public Function ShowDocument()

        If Word_Document_Open = True Then
            If fName <> "" Then
                Word.Documents.Open(fName)
            End If
        Else
            MsgBox("No Word Document Currently Open")
        End If
    End Function

    ''' <summary>
    ''' Quitting with wdSaveChanges both saves and closes Word, so the document cannot be edited
    ''' afterwards. Any exception is taken to mean Word had already gone, and the flag is cleared
    ''' anyway.
    ''' </summary>
    Public Function SaveDocument()

        Try
            If Word_Document_Open = True Then
                Word.Quit(WdSaveOptions.wdSaveChanges)
                Word_Document_Open = False
            Else
                MsgBox("No Word Document Currently Open")
            End If
        Catch ex As Exception
            MsgBox("Unable to Close and Save Document - Document may have already been closed")
            Word_Document_Open = False
        End Try

    End Function

    ''' <summary>
    ''' Runs on every Word quit, whether from code or from the user. It clears the open flag and
    ''' restores the default of showing the message next time.
    ''' </summary>
    Private Sub Word_Quit() Handles Word.ApplicationEvents4_Event_Quit
        If PrintMsgOnQuitDocument = True Then
            MsgBox("Current Word Document Closed")
        End If
        Word_Document_Open = False
        PrintMsgOnQuitDocument = True
    End Sub

    Private Function IsWordAvailable() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' PrintType 1 shows a print dialog and 2 shows a web-page preview. Any other value writes the
    ''' report and then quits without output.
    ''' </summary>
    Public Sub QuickPrintDocument(ByVal m_ReportData As DataStructures.DFDType, ByVal PrintType As Integer)
        Dim LogoPath As String = ""
        Dim CompanyName As String = ""
        Dim TemplatePath As String = ""
        Dim PrinterName As String = ""

        If Create_WordDocument(True) Then

            With Word
                LogoPath = My.Settings.Logopath
                CompanyName = My.Settings.CompanyName
                TemplatePath = My.Settings.TemplatePath


                ' A path that is empty or still holds the "*.dot" filter pattern falls back to the
                ' template beside the executable. For example, "C:\T\*.dot" becomes StartupPath &
                ' "\ZALNOTIX Template.dot".
                If TemplatePath = "" Or InStr(TemplatePath, "*.dot") Then
                    TemplatePath = System.Windows.Forms.Application.StartupPath & "\ZALNOTIX Template.dot"
                End If

                WordVersion = Word.Version
                If Word.Version = vbNullString Then
                    MsgBox("Microsoft Word not installed")
                    Exit Sub
                End If

                '********Code Below for a word document****************

                If LogoPath = Nothing Then LogoPath = ""
                If CompanyName = Nothing Then CompanyName = ""

                If InStr(TemplatePath, "*.dot") = False And TemplatePath <> "" Then
                    'Creates a new file based on the Template created by the user
                    Try
                        doc = .Documents.Add(TemplatePath)
                    Catch ex As Exception
                        MsgBox("Unable to Create Microsoft Word Document")
                        Word_Document_Open = False
                        ' Silences Word_Quit before this programmatic quit, so only the creation
                        ' error is shown.
                        PrintMsgOnQuitDocument = False
                        .Quit(SaveChanges:=Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
                        Exit Sub
                    End Try

                    ' Create_WordDocument(True) returns before setting this flag, so this line is
                    ' what lets Export_Alog write into the quick document.
                    Word_Document_Open = True
                    'Inserts the Footer
                    .ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekCurrentPageFooter
                    With .ActiveWindow.Selection.Font
                        .Name = "Arial"
                        .Size = 8

                    End With
                    With .ActiveWindow.Selection.ParagraphFormat
                        .Alignment = WdParagraphAlignment.wdAlignParagraphCenter
                    End With

                    .ActiveWindow.Selection.TypeText(CompanyName)
                    'Inserts the Header
                    .ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekCurrentPageHeader
                    With .ActiveWindow.Selection.Font
                        .Name = "Arial"
                        .Size = 8

                    End With
                    With .ActiveWindow.Selection.ParagraphFormat
                        .Alignment = WdParagraphAlignment.wdAlignParagraphCenter
                    End With

                    .ActiveWindow.Selection.TypeText("ZALNOTIX 3")

                    ' Returns to the main body so that Export_Alog's text lands in the document
                    ' itself rather than in the header.
                    .ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekMainDocument

                End If
                Export_Alog(m_ReportData, True)
                If PrintType = 1 Then
                    'Brings up a standard print dialog
                    Dim settings As New System.Drawing.Printing.PrinterSettings
                    Dim dlg As New PrintDialog
                    dlg.PrinterSettings = settings
                    dlg.UseEXDialog = True
                    ' Word's ActivePrinter is changed only when the user confirms. On cancel
                    ' nothing is printed, but Word still quits below.
                    If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        PrinterName = dlg.PrinterSettings.PrinterName
                        .ActivePrinter = PrinterName
                        .PrintOut()
                    End If

                    ' Both print paths end by quitting Word, so the quit message is suppressed
                    ' here.
                    PrintMsgOnQuitDocument = False
                ElseIf PrintType = 2 Then
                    PrintMsgOnQuitDocument = False
                    'Bring up a print preview
                    doc.WebPagePreview()
                    ' Pauses after opening the preview, before Word is quit.
                    Utils.Delay(1000)
                End If
                'Close Word
                .Quit(SaveChanges:=Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)

            End With
        End If
    End Sub

    ''' <summary>
    ''' Starts Word. When Quick, the caller makes its own document from the template; otherwise
    ''' this asks where to keep the report (Dlg_FileSave → fName) and makes it from the template
    ''' with the company name in the footer and the chosen logo, if any, in the header. True when
    ''' Word runs and, unless Quick, a document is open.
    ''' </summary>
    Public Function Create_WordDocument(ByVal Quick As Boolean) As Boolean
        Dim TemplatePath As String = My.Settings.TemplatePath
        Try
            ' Late-bound creation. Any failure here is reported as Word not being installed.
            Word = CreateObject("Word.Application")
        Catch ex As Exception
            MsgBox("Microsoft Word not installed")
            Return False
        End Try
        ' The quick path leaves Word running with no document and Word_Document_Open unchanged;
        ' the caller adds the document.
        If Quick Then Return True

        Dlg_FileSave = New SaveFileDialog
        Dlg_FileSave.Filter = "Word Documents (*.doc)|*.doc"
        ' Cancelling the dialog closes the Word instance just started, without the quit message.
        If Dlg_FileSave.ShowDialog() <> DialogResult.OK Then
            PrintMsgOnQuitDocument = False
            Word.Quit(WdSaveOptions.wdDoNotSaveChanges)
            Return False
        End If
        fName = Dlg_FileSave.FileName

        ' Uses the same template fallback rule as QuickPrintDocument.
        If TemplatePath = "" Or InStr(TemplatePath, "*.dot") Then
            TemplatePath = System.Windows.Forms.Application.StartupPath & "\ZALNOTIX Template.dot"
        End If
        Try
            doc = Word.Documents.Add(TemplatePath)
            ' Saving right away creates the file at fName, so ShowDocument can reopen it later.
            doc.SaveAs(fName)
        Catch ex As Exception
            MsgBox("Unable to Create Microsoft Word Document")
            PrintMsgOnQuitDocument = False
            Word.Quit(WdSaveOptions.wdDoNotSaveChanges)
            Return False
        End Try
        Word.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekCurrentPageFooter
        Word.ActiveWindow.Selection.ParagraphFormat.Alignment = WdParagraphAlignment.wdAlignParagraphCenter
        Word.ActiveWindow.Selection.TypeText(My.Settings.CompanyName)
        ' The header picture is added only when a logo path is configured. The footer text is
        ' always typed, even when the company name is empty.
        If My.Settings.Logopath <> "" Then
            Word.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekCurrentPageHeader
            Word.ActiveWindow.Selection.InlineShapes.AddPicture(My.Settings.Logopath)
        End If
        ' Leaves the selection in the main body, which is where Export_Alog starts typing.
        Word.ActiveWindow.ActivePane.View.SeekView = WdSeekView.wdSeekMainDocument
        Word_Document_Open = True
        Return True
    End Function

    ''' <summary>
    ''' Writes the A-scan picture that Capture_ASCAN saved, then the record's notes and
    ''' calibration values, into the open document.
    ''' </summary>
    Public Sub Export_Alog(ByVal m_ReportData As DataStructures.DFDType, ByVal QuickPrint As Boolean)
        ' Without an open document there is no target for the selection, so the routine stops
        ' after a message.
        If Not Word_Document_Open Then
            MsgBox("No Word Document Currently Open")
            Exit Sub
        End If
        ' Every TypeText writes at the current selection. Each vbCr ends a paragraph, giving one
        ' field per line.
        With Word.ActiveWindow.Selection
            .Font.Name = "Arial"
            .Font.Size = 10
            .TypeText("Label: " & m_ReportData.Notes.Label.Value & vbCr)
            .TypeText("Location: " & m_ReportData.Notes.Location.Value & vbCr)
            .TypeText("Operator: " & m_ReportData.Notes.Operator_Label.Value & vbCr)
            .TypeText("Probe: " & m_ReportData.Notes.Probe.Value & vbCr)
            ' The image is read from the user's application data folder under a fixed file name.
            .InlineShapes.AddPicture(System.Windows.Forms.Application.UserAppDataPath & "\ASCANIMAGE.bmp")
            .TypeParagraph()
            .TypeText("Range: " & m_ReportData.CAL.Range.Value & vbCr)
            .TypeText("Velocity: " & m_ReportData.CAL.Velocity.Value & vbCr)
            .TypeText("Delay: " & m_ReportData.CAL.Delay.Value & vbCr)
            .TypeText("Probe Zero: " & m_ReportData.CAL.Zero.Value & vbCr)
            .TypeText("Gain: " & m_ReportData.CAL.Gain.Value & vbCr)
            .TypeText("Frequency: " & m_ReportData.AMP.FreqString.Value & vbCr)
            .TypeText("Detector: " & m_ReportData.AMP.Detector.Value & vbCr)
            .TypeText("Transmitter: " & m_ReportData.TX.mode.Value & vbCr)
            .TypeText("Measurement: " & m_ReportData.MEAS.mode.Value & vbCr)
            ' Each gate line lists State, Start, Width and Level separated by single spaces,
            ' indexed by GateA and GateB.
            .TypeText("Gate A: " & m_ReportData.GATE(GateA).State.Value & " " & m_ReportData.GATE(GateA).Start.Value & " " & m_ReportData.GATE(GateA).Width.Value & " " & m_ReportData.GATE(GateA).Level.Value & vbCr)
            .TypeText("Gate B: " & m_ReportData.GATE(GateB).State.Value & " " & m_ReportData.GATE(GateB).Start.Value & " " & m_ReportData.GATE(GateB).Width.Value & " " & m_ReportData.GATE(GateB).Level.Value & vbCr)
        End With
    End Sub

End Module
