<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dlg_ConnectionDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dlg_ConnectionDialog))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Btn_Connect = New DevComponents.DotNetBar.ButtonX
        Me.Pnl_Background = New DevComponents.DotNetBar.PanelEx
        Me.Cmb_CommPort = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Lbl_CommPort = New DevComponents.DotNetBar.LabelX
        Me.Cmb_ThickPort = New DevComponents.DotNetBar.ComboBoxItem
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Pnl_Background.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.AccessibleDescription = Nothing
        Me.Cancel_Button.AccessibleName = Nothing
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackgroundImage = Nothing
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = Nothing
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'Btn_Connect
        '
        Me.Btn_Connect.AccessibleDescription = Nothing
        Me.Btn_Connect.AccessibleName = Nothing
        Me.Btn_Connect.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.Btn_Connect, "Btn_Connect")
        Me.Btn_Connect.BackgroundImage = Nothing
        Me.Btn_Connect.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.Btn_Connect.CommandParameter = Nothing
        Me.Btn_Connect.Font = Nothing
        Me.Btn_Connect.Image = CType(resources.GetObject("Btn_Connect.Image"), System.Drawing.Image)
        Me.Btn_Connect.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.Btn_Connect.Name = "Btn_Connect"
        '
        'Pnl_Background
        '
        Me.Pnl_Background.AccessibleDescription = Nothing
        Me.Pnl_Background.AccessibleName = Nothing
        resources.ApplyResources(Me.Pnl_Background, "Pnl_Background")
        Me.Pnl_Background.CanvasColor = System.Drawing.SystemColors.Control
        Me.Pnl_Background.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Pnl_Background.Controls.Add(Me.Cmb_CommPort)
        Me.Pnl_Background.Controls.Add(Me.Lbl_CommPort)
        Me.Pnl_Background.Controls.Add(Me.Btn_Connect)
        Me.Pnl_Background.Controls.Add(Me.TableLayoutPanel1)
        Me.Pnl_Background.Font = Nothing
        Me.Pnl_Background.Name = "Pnl_Background"
        Me.Pnl_Background.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Pnl_Background.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Pnl_Background.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.Pnl_Background.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Pnl_Background.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Pnl_Background.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Pnl_Background.Style.GradientAngle = 90
        '
        'Cmb_CommPort
        '
        Me.Cmb_CommPort.AccessibleDescription = Nothing
        Me.Cmb_CommPort.AccessibleName = Nothing
        resources.ApplyResources(Me.Cmb_CommPort, "Cmb_CommPort")
        Me.Cmb_CommPort.BackgroundImage = Nothing
        Me.Cmb_CommPort.CommandParameter = Nothing
        Me.Cmb_CommPort.DisplayMember = "Text"
        Me.Cmb_CommPort.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_CommPort.Font = Nothing
        Me.Cmb_CommPort.FormattingEnabled = True
        Me.Cmb_CommPort.Name = "Cmb_CommPort"
        '
        'Lbl_CommPort
        '
        Me.Lbl_CommPort.AccessibleDescription = Nothing
        Me.Lbl_CommPort.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_CommPort, "Lbl_CommPort")
        Me.Lbl_CommPort.BackgroundImage = Nothing
        Me.Lbl_CommPort.BackgroundStyle.Class = My.Resources.Resources.RS_Sequence_Text_Heading
        Me.Lbl_CommPort.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Lbl_CommPort.CommandParameter = Nothing
        Me.Lbl_CommPort.Font = Nothing
        Me.Lbl_CommPort.Name = "Lbl_CommPort"
        '
        'Cmb_ThickPort
        '
        resources.ApplyResources(Me.Cmb_ThickPort, "Cmb_ThickPort")
        Me.Cmb_ThickPort.ComboWidth = 150
        Me.Cmb_ThickPort.CommandParameter = Nothing
        Me.Cmb_ThickPort.DropDownHeight = 106
        Me.Cmb_ThickPort.Name = "Cmb_ThickPort"
        '
        'Dlg_ConnectionDialog
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Pnl_Background)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dlg_ConnectionDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Pnl_Background.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Btn_Connect As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Pnl_Background As DevComponents.DotNetBar.PanelEx
    Friend WithEvents Lbl_CommPort As DevComponents.DotNetBar.LabelX
    Friend WithEvents Cmb_CommPort As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Cmb_ThickPort As DevComponents.DotNetBar.ComboBoxItem

End Class
