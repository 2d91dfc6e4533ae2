Imports VillaSoft.Framework.DeviceNotification
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_MainContainer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is still disposed when releasing the component
        ' list throws, so a failing child component never leaves the window and the base resources
        ' behind.
        Try
            ' Components are released only on an explicit Dispose. When disposing is False the
            ' call comes from finalization, where other managed objects may already be gone and
            ' must not be touched. The Nothing check covers a form whose designer put no
            ' components in the list.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Keep the base call last so this form's own components are released before the base
            ' class tears down the window.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Nothing until a port name is assigned; check it before opening or naming a port.
    ''' </summary>
    Private CommPortSelected As String 'Stores the commport name of the UT system located at the PC
    ''' <summary>
    ''' An Integer field starts at 0, which is also a valid first index. A value of 0 alone cannot
    ''' tell "no port chosen" apart from "first port chosen", so read it together with
    ''' CommPortSelected, which stays Nothing until a port name is assigned.
    ''' </summary>
    Private CommPortIndex As Integer

#Region "ZALNOTIX Module instantiation"
    ''' <summary>
    ''' Nothing until a form has been shown in the middle container, so code that replaces or closes
    ''' the displayed form must handle that first case.
    ''' </summary>
    Private CurrentDisplayed As Form 'Data type = top level window (form) displayed at any time in the middle container
#End Region

    'Delegates and notification 
End Class
