' Declares the window that lays out thickness results from a corrosion scan: a long set of
' DotNetBar labels for calibration, gate and note values, plus the form-level state the viewer
' works from. The state covers grid size limits, the current row and column, the active
' SpreadsheetGear workbook, resource-backed heading and option strings, and a red colour scale.
' The string fields are filled from My.Resources when each instance is built, before the
' constructor body runs, so they are ready by the time InitializeComponent is called. Dispose
' releases the designer component container and then always runs the base form's Dispose.
Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_AdvThicknessDataView
    Inherits System.Windows.Forms.Form
    'This form is designed to analyse a series of B scans which contain thickness info
    'from a General corrosion inspection state
    'This form can display the data in a spreadsheet ctrl form, and allow manipulation 
    '1/ Only one file per Inspection will have to be loaded
    '2/There is a need to relatively locate the files as the CSV file  and Spreadsheet have to be present for the program to work properly

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every field here is a LabelX, so despite the Txt_ prefix these show values rather than take
    ''' typed input. They are grouped by prefix: the Cal and Sc groups each have CalC, KFact, MatC
    ''' and TComp fields, the G1, G2, ScG1 and ScG2 groups have Mode, Stop and Level fields, and
    ''' there are four Note and four Sc_Notes fields, each Txt_ value paired with a caption label.
    ''' </summary>
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_G1_Mode As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Cal_CalC As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl_Cal_CalC As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Cal_KFact As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl_Cal_KFact As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Cal_MatC As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl_Cal_MatC As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Cal_TComp As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl_Cal_TComp As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_G1_level As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_G1_Stop As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_G2_Level As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl_G2_Level As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_G2_Stop As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl_G2_Stop As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_G2_Start As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl_G2_Start As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_G2_Mode As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl_G2_Mode As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_ScG2_Level As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_ScG2_Stop As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_ScG2_Start As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_ScG2_Mode As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_ScG1_level As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_ScG1_Stop As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX17 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_ScG1_Start As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX19 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_ScG1_Mode As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX21 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Sc_CalC As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX23 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Sc_KFact As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX25 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Sc_MatC As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX27 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Sc_TComp As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX29 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Note4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Note3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Note2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Note1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Sc_Notes4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Sc_Notes3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Sc_Notes2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_Sc_Notes1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX22 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX24 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX26 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX28 As DevComponents.DotNetBar.LabelX

    ''' <summary>
    ''' These fixed limits of 25 rows and 30 columns are ordinary instance fields, not constants, so
    ''' any code in the class could change them at run time.
    ''' </summary>
    Dim MaxRows As Integer = 25
    Dim MaxColms As Integer = 30
    Dim AlogPicLocation_Normal As Integer = 3
    Dim AlogPicLocation_Zoom As Integer = -200
    'The colour data

    Dim RangeUpperLimit(11) As Double


    Dim Current_IP As Integer = 0 'This will be the array index in the COL of the inspection data

    Dim CurrentViewType As Integer = 0 'Flag used as a state machine to display the different graphs within the file

    ''' <summary>
    ''' The current cell starts at row 1 and column 1 rather than 0.
    ''' </summary>
    Dim m_CurrentRow As Integer = 1
    Dim m_CurrentColumn As Integer = 1

    ''' <summary>
    ''' This stays Nothing until a workbook is assigned, so any code that reads it must first check
    ''' that one has been loaded.
    ''' </summary>
    Dim ActiveWorkbook As IWorkbook
    'This is the Sheet name of the active worksheet for the scan 
    Dim WorksheetVersion As String = My.Resources.RS_WorksheetVersion
    Dim WorkSheetVersionHeading As String = My.Resources.RS_WorkSheetVersionHeading

    ''' <summary>
    ''' This is read once per instance from the resource file, so a change to the resource takes
    ''' effect only in forms created afterwards.
    ''' </summary>
    Dim InspectionPlanHeaderString As String = My.Resources.RS_InspectionPlanHeaderString

    ''' <summary>
    ''' The map has ten shades that run from white to deep red. Red stays at 255 while green and
    ''' blue each drop by 25 per step, for example 230, 230 at index 1 down to 30, 30 at index 9.
    ''' RangeUpperLimit(11) is declared with twelve slots, indices 0 to 11.
    ''' </summary>
    Dim RangeColourMap() As Color = {Color.FromArgb(255, 255, 255), _
                                     Color.FromArgb(255, 230, 230), _
                                     Color.FromArgb(255, 205, 205), _
                                     Color.FromArgb(255, 180, 180), _
                                     Color.FromArgb(255, 155, 155), _
                                     Color.FromArgb(255, 130, 130), _
                                     Color.FromArgb(255, 105, 105), _
                                     Color.FromArgb(255, 80, 80), _
                                     Color.FromArgb(255, 55, 55), _
                                     Color.FromArgb(255, 30, 30)}
    ''' <summary>
    ''' The four store-mode texts sit at indices 0 to 3, so an index into this array must stay in
    ''' that range.
    ''' </summary>
    Dim StoreModeOptions() As String = {My.Resources.RS_StoreMode1, My.Resources.RS_StoreMode2, My.Resources.RS_StoreMode3, My.Resources.RS_StoreMode4}

    ''' <summary>
    ''' TRUE is at index 0 and FALSE is at index 1, so an index of 0 selects the true text, not the
    ''' false one.
    ''' </summary>
    Dim BooleanOptionsText() As String = {My.Resources.RS_TRUE, My.Resources.RS_FALSE}

    ''' <summary>
    ''' The leading empty string takes index 0, which puts the two grid-mode texts at indices 1 and
    ''' 2.
    ''' </summary>
    Dim GridModeOptions() As String = {"", My.Resources.RS_GridMode1, My.Resources.RS_GrideMode2}

    ''' <summary>
    ''' InitializeComponent is called as the only step here. Any code that uses the declared labels
    ''' must run after this constructor returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs even if releasing the components
        ' throws.
        Try
            ' The components are released only on an explicit dispose (disposing True) and only if
            ' a container exists. When disposing is False, the container is skipped and only the
            ' base form's clean-up runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
