' Holds the state of a form for drawing waveforms: offsets, flags, view-port panels, a colour-name
' table and a resource manager, plus construction and disposal. The constructor builds the
' designer controls, and Dispose releases them.
Imports System.Drawing.Printing
Imports System.Drawing
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports C1.C1Excel

Partial Public Class Frm_PrireTroWaveform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "Waveform Colour Declaration"
    'Form Objects Colours
    Private PanelCounter As Int32 = 0
    Private SelectedNode As String = "0"
    Private CurrentDFDID As Int32 = 0
    Private DuelWaveColour As Color = Color.Red
    Private CurrentScanDisplay As Int32 = 0
    Private boarder As Int32 = 50
    Private indent As Int32 = 10
    Private XIndent As Int32 = 50
    Private fontHeight As Int32 = 10
    Private TextLine1Offset As Int32 = 430
    Private TextLine2Offset As Int32 = 445
    Private CurveLabelX As Int32 = 500
    Private WordAvailable As Boolean = False

    Private DuelModeActive As Boolean = False
    ''' <summary>
    ''' A VB array bound of 6 gives seven slots, indexed 0 through 6.
    ''' </summary>
    Private ViewPortPanels(6) As DataStructures.DFDType
    Private ViewPortinFocus As Int32 = 0
    Private DuelViewModeSelected As Int32 = 1
    Private CurrentViewMode As Int32 = 1
    Private Enum Viewmode
        Laboratory_Viewmode = 1
    End Enum

    Private PermissionsErrorShown As Boolean = False

    ''' <summary>
    ''' Nine rows of three colour names, read by (row, column); row 0 is White, Green, Black.
    ''' </summary>
    Private DFD_Screen_Colour(,) As String = New String(,) {{"White", "Green", "Black"}, {"Black", "Black", "White"}, {"White", "White", "Black"}, {"Yellow", "Yellow", "Black"}, {"White", "Yellow", "Black"}, {"White", "Yellow", "Blue"}, {"White", "Green", "Blue"}, {"White", "Cyan", "Blue"}, {"Yellow", "White", "Black"}}

    ''' <summary>
    ''' The resource set is found by this base name in the form's own assembly, and it loads only
    ''' when a resource is first asked for.
    ''' </summary>
    Private l_resource_manager As System.Resources.ResourceManager = New System.Resources.ResourceManager("ZALNOTIX3.ZALNOTIX2_Main", Me.GetType().Assembly)
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The designer components are released only on an explicit dispose and only if any
            ' were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even when releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
