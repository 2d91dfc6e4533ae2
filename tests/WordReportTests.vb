Imports System.Drawing
Imports ZALNOTIX.My

''' <summary>
''' The Waveforms tab's Word report: options, a document made, filled with the shown waveform,
''' viewed and closed, and the quick print and web preview. Word is the stand-in of
''' stubs/Microsoft.Office.Interop.Word, which writes its documents as plain HTML. The waveform is
''' tests/data/alog_dac.dfd (range 100, velocity 5920, gain 46, zero 0.250, label WELD1).
''' </summary>
Public Class WordReportTests

    ''' <summary>
    ''' Options: the company name, logo and template chosen are kept in My.Settings, and the
    ''' options shown at the next start (settings saved and read again, a new options form) hold
    ''' them.
    ''' </summary>
    <Fact>
    Public Sub Options_AreKeptAndShownAgainNextTime()
        Dim Settings = MySettings.Default
        Dim Saved = {Settings.CompanyName, Settings.Logopath, Settings.TemplatePath}
        Dim Folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "wordoptions-" & Guid.NewGuid.ToString("N"))).FullName
        Dim Logo = Path.Combine(Folder, "logo.bmp")
        Dim Template = Path.Combine(Folder, "report.dot")
        Ui.Run(Sub()
                   Try
                       Using B As New Bitmap(8, 8)
                           B.Save(Logo)
                       End Using
                       File.WriteAllText(Template, "template")
                       Dim Main = ShowWaveform()
                       Main.RBtn_Options.RaiseClick()
                       Dim Options = MyProject.Forms.Frm_WordOptions
                       Assert.True(Options.Visible)
                       Options.txt_CompanyName.Text = "Acme Inspection Ltd"
                       Ui.FileAnswers.Enqueue(Logo)
                       GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Options.Pic_Logo, {EventArgs.Empty})
                       Ui.FileAnswers.Enqueue(Template)
                       Options.Btn_FileFine.PerformClick()
                       Options.Btn_Apply.PerformClick()
                       Assert.False(Options.Visible)
                       Assert.Equal({"Acme Inspection Ltd", Logo, Template}, {Settings.CompanyName, Settings.Logopath, Settings.TemplatePath})

                       Settings.Save()
                       MyProject.Forms.Frm_WordOptions = Nothing
                       Settings.Reload()
                       Main.RBtn_Options.RaiseClick()
                       Options = MyProject.Forms.Frm_WordOptions
                       Assert.Equal({"Acme Inspection Ltd", Logo, Template}, {Options.txt_CompanyName.Text, Options.Pic_Logo.ImageLocation, Options.txt_templatepath.Text})
                   Finally
                       MyProject.Forms.Frm_WordOptions = Nothing
                       Settings.CompanyName = Saved(0)
                       Settings.Logopath = Saved(1)
                       Settings.TemplatePath = Saved(2)
                       Settings.Save()
                       Directory.Delete(Folder, True)
                       WaveformTests.GoHome()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Create Document asks where to keep the report and makes it, with the chosen logo in its
    ''' header; Export puts the shown A-scan picture and the record's calibration values in; View
    ''' opens it and a second Export adds to it; Close saves it and quits Word, which says the
    ''' document is closed.
    ''' </summary>
    <Fact>
    Public Sub CreateExportViewClose_SavesReportWithPictureAndCalibration()
        Dim Report = Path.Combine(Path.GetTempPath(), "wordreport-" & Guid.NewGuid.ToString("N") & ".doc")
        Dim Logo = Path.ChangeExtension(Report, ".bmp")
        Dim Saved = MySettings.Default.Logopath
        Dim Closed As Boolean = False
        Ui.Run(Sub()
                   Dim Main = MyProject.Forms.Frm_MainContainer
                   Try
                       Using B As New Bitmap(8, 8)
                           B.Save(Logo)
                       End Using
                       MySettings.Default.Logopath = Logo
                       ShowWaveform()
                       Assert.True(Main.RBar_Export.Visible And Main.Rbar_QuickPrint.Visible)
                       Ui.FileAnswers.Enqueue(Report)
                       Main.Btn_CreateDocument.RaiseClick()
                       Assert.True(File.Exists(Report))
                       Main.Btn_ExportDocument.RaiseClick()
                       Main.RBtn_ViewDoc.RaiseClick()
                       Main.Btn_ExportDocument.RaiseClick()
                       Assert.Empty(Ui.Messages)
                       Main.Btn_CloseDocument.RaiseClick()
                       Closed = True
                       Assert.Equal({"Current Word Document Closed"}, Ui.Messages)
                       Dim Html = File.ReadAllText(Report)
                       HoldsWaveform(Html)
                       Assert.Equal(2, Html.Split({">Label: WELD1<"}, StringSplitOptions.None).Length - 1)
                       ' The logo stands in the header part, before the body.
                       Assert.Contains(";base64," & Convert.ToBase64String(File.ReadAllBytes(Logo)) & """", Html.Substring(0, Html.IndexOf("<div class=""body"">")))
                   Finally
                       If Not Closed Then Main.Btn_CloseDocument.RaiseClick()
                       MySettings.Default.Logopath = Saved
                       File.Delete(Report)
                       File.Delete(Logo)
                       WaveformTests.GoHome()
                   End Try
               End Sub)
    End Sub

    ''' <summary>With no document open, View, Export and Close each say so.</summary>
    <Fact>
    Public Sub ViewExportClose_WithNoDocument_SayNoneIsOpen()
        Ui.Run(Sub()
                   Try
                       Dim Main = ShowWaveform()
                       Main.RBtn_ViewDoc.RaiseClick()
                       Main.Btn_ExportDocument.RaiseClick()
                       Main.Btn_CloseDocument.RaiseClick()
                       Assert.Equal(Enumerable.Repeat("No Word Document Currently Open", 3), Ui.Messages)
                   Finally
                       WaveformTests.GoHome()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Quick Print makes a report of the shown waveform and, once the print dialog is answered
    ''' OK, prints it (the stand-in writes what it prints beside the document); Quick Web writes
    ''' its web preview. Word quits after each without a message.
    ''' </summary>
    <Fact>
    Public Sub QuickPrintAndQuickWeb_PrintAndPreviewTheWaveformReport()
        ' Each Word the program starts names its first new document Document1.doc in the temp folder.
        Dim Printed = Path.Combine(Path.GetTempPath(), "Document1.doc.print.html")
        Dim Preview = Path.Combine(Path.GetTempPath(), "Document1.doc.preview.html")
        Ui.Run(Sub()
                   Try
                       File.Delete(Printed)
                       File.Delete(Preview)
                       File.Delete(Path.Combine(System.Windows.Forms.Application.UserAppDataPath, "ASCANIMAGE.bmp"))
                       Dim Main = ShowWaveform()
                       Dim Shown As Boolean = False
                       AnswerPrintDialog(Sub(Dialog)
                                             Shown = True
                                             CType(Field(Dialog, "accept_button"), Button).PerformClick()
                                         End Sub)
                       Main.Btn_QuickPrint.RaiseClick()
                       Assert.True(Shown)
                       HoldsWaveform(File.ReadAllText(Printed))

                       Main.Btn_QuickWeb.RaiseClick()
                       HoldsWaveform(File.ReadAllText(Preview))
                       Assert.Empty(Ui.Messages)
                   Finally
                       File.Delete(Printed)
                       File.Delete(Preview)
                       WaveformTests.GoHome()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks a written document for the A-scan picture the screen last saved and the record's
    ''' calibration values.
    ''' </summary>
    Private Shared Sub HoldsWaveform(ByVal Html As String)
        Dim Picture = File.ReadAllBytes(Path.Combine(System.Windows.Forms.Application.UserAppDataPath, "ASCANIMAGE.bmp"))
        Assert.Contains(";base64," & Convert.ToBase64String(Picture) & """", Html)
        For Each Value In {"Label: WELD1", "Range: 100", "Velocity: 5920", "Delay: 0", "Probe Zero: 0.250", "Gain: 46"}
            Assert.Contains(">" & Value & "<", Html)
        Next
    End Sub

    ''' <summary>
    ''' Runs Answer once with the PrintDialog when its form shows: Mono shows a PrintDialog as a
    ''' form of CommonDialog's own nested type DialogForm.
    ''' </summary>
    Private Shared Sub AnswerPrintDialog(ByVal Answer As Action(Of PrintDialog))
        Dim Kind = GetType(CommonDialog).GetNestedType("DialogForm", Reflection.BindingFlags.NonPublic)
        Dim OnForm As Action(Of Form) = Sub(f) Answer(CType(Field(f, "owner"), PrintDialog))
        GetType(Ui).GetMethod("WhenShown").MakeGenericMethod(Kind).Invoke(Nothing, {OnForm})
    End Sub

    ''' <summary>The program's start, the waveform screen shown and alog_dac.dfd opened on it.</summary>
    Private Shared Function ShowWaveform() As Frm_MainContainer
        Ui.Messages.Clear()
        Dim Main = MyProject.Forms.Frm_MainContainer
        Main.Show()
        MyProject.Forms.Frm_PrireTroHomePage.Btn_APB_View.PerformClick()
        Ui.FileAnswers.Enqueue(WaveformTests.Data("alog_dac.dfd"))
        Main.Btn_FileOpen.RaiseClick()
        Assert.Empty(Ui.Messages)
        Return Main
    End Function
End Class
