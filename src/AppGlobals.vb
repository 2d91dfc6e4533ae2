''' <summary>
''' Holds application-wide constants and shared references to controls on the program's forms, so
''' other code can reach progress bars, panels and labels without going through each form. The
''' control fields are taken from the forms' default instances when the module is first used.
''' </summary>
Module AppGlobals

    Public Const APPNAME As String = "PrireTro"
    Public Const REG_KEYSTRING As String = "SOFTWARE\Lansara\PRIRETRO\"
    Public Connected_DFD_Model As String

#Region "Public Global Variables and Objects"

    Public l_resource_manager As New System.Resources.ResourceManager("PrireTro.Frm_PrireTroWaveform", _
                                     Frm_PrireTroWaveform.GetType.Assembly)

    Public Transfer_ProgressBar As ProgressBar = Frm_Communications.Pbar_Download
    Public Quickdownload_Progress As ProgressBar = Frm_Communications.Pbar_Download

    ''' <summary>
    ''' Module fields initialise in declaration order, so this copies whatever Transfer_ProgressBar
    ''' already holds and must stay below it.
    ''' </summary>
    Public Download_ProgressBar As ProgressBar = Transfer_ProgressBar
    Public DownloadPanel As Panel = Frm_TransferView.Pnl_Progress
    Public Download_Label As Label = Frm_Communications.Label1

    Public HomePageForm As Form = Frm_PrireTroHomePage

    'Create an application global variable for the User Panel:
    Public MainPanel As Panel = Frm_MainContainer.Pnl_SDLiteMainControl
    Public Frm_App_WaveForm As Form = Frm_PrireTroWaveform


    Public MaxNumberofDFDFiles As Integer = 2
    Public MaxAlogsInFile As Object = 500

    Public Const LrgAlogView As Integer = 1
    Public Const SmlAlogView As Integer = 2
#End Region

End Module
