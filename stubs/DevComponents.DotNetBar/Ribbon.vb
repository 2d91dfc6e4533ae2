' Stand-in for DevComponents.DotNetBar : the ribbon (RibbonControl, RibbonPanel, RibbonBar) and its items, shown as plain Windows Forms controls.

Namespace Global.DevComponents.DotNetBar

    ''' <summary>
    ''' An item of the ribbon. A RibbonBar shows it through a Windows Forms control (its host) that
    ''' follows the item's Text, Visible and Enabled.
    ''' </summary>
    Public Class BaseItem
        Inherits Component

        Private mText As String = ""
        Private mVisible As Boolean = True
        Private mEnabled As Boolean = True
        Friend HostControl As Control
        Friend ParentItem As BaseItem
        Friend Owner As Control

        Public Event Click As EventHandler

        Public Sub New()
            SubItems = New SubItemsCollection(Me, Nothing)
        End Sub

        Public Property Name As String
        ''' <summary>
        ''' In this stub Tooltip is only stored and never shown, whereas DotNetBar displays it as
        ''' the item's tooltip.
        ''' </summary>
        Public Property Tooltip As String
        Public Property BeginGroup As Boolean
        Public ReadOnly Property SubItems As SubItemsCollection

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value
                Changed()
            End Set
        End Property

        ''' <summary>Raises Click, as a click on the item does.</summary>
        Public Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Overridable Function CreateHost() As Control
            Return New Panel
        End Function

        Friend Overridable Sub UpdateHost()
            HostControl.Enabled = mEnabled
        End Sub

        ''' <summary>Gives the host the item's Text and Enabled and a size fitting the text, Margin wider.</summary>
        Friend Sub FitHost(ByVal Margin As Integer)
            HostControl.Text = Text
            HostControl.Enabled = Enabled
            Dim t As Size = MeasureText(Text, HostControl.Font)
            HostControl.Size = New Size(t.Width + Margin, t.Height + 8)
        End Sub

        Friend Function GetHost() As Control
            If HostControl Is Nothing Then
                HostControl = CreateHost()
                UpdateHost()
            End If
            Return HostControl
        End Function

        ''' <summary>Brings the host up to date and has the bar or ribbon holding the item lay out again.</summary>
        Friend Sub Changed()
            If HostControl IsNot Nothing Then UpdateHost()
            Dim it As BaseItem = Me
            Do While it.ParentItem IsNot Nothing
                it = it.ParentItem
            Loop
            If TypeOf it.Owner Is RibbonBar Then
                CType(it.Owner, RibbonBar).LayoutItems()
            ElseIf TypeOf it.Owner Is RibbonControl Then
                CType(it.Owner, RibbonControl).LayoutTabs()
            End If
        End Sub

        Friend Shared Function MeasureText(ByVal s As String, ByVal f As Font) As Size
            Return TextRenderer.MeasureText(If(s = "", " ", s), f)
        End Function

        ''' <summary>Fills a menu with the visible items (containers are flattened).</summary>
        Friend Shared Sub FillMenu(ByVal menu As ToolStripItemCollection, ByVal items As SubItemsCollection)
            For Each it As BaseItem In items
                If Not it.Visible Then Continue For
                If it.BeginGroup AndAlso menu.Count > 0 Then menu.Add(New ToolStripSeparator)
                If TypeOf it Is ItemContainer Then
                    FillMenu(menu, it.SubItems)
                ElseIf TypeOf it Is ComboBoxItem Then
                    menu.Add(New ToolStripControlHost(it.GetHost()))
                ElseIf TypeOf it Is LabelItem Then
                    menu.Add(New ToolStripLabel(it.Text))
                Else
                    Dim mi As New ToolStripMenuItem(it.Text)
                    mi.Enabled = it.Enabled
                    mi.Tag = it
                    If TypeOf it Is ButtonItem Then
                        mi.Checked = CType(it, ButtonItem).Checked
                        mi.Image = CType(it, ButtonItem).Image
                        If it.SubItems.Count > 0 Then FillMenu(mi.DropDownItems, it.SubItems)
                    ElseIf TypeOf it Is CheckBoxItem Then
                        mi.Checked = CType(it, CheckBoxItem).Checked
                    End If
                    AddHandler mi.Click, AddressOf MenuItem_Click
                    menu.Add(mi)
                End If
            Next
        End Sub

        Private Shared Sub MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim it As BaseItem = CType(CType(sender, ToolStripMenuItem).Tag, BaseItem)
            If TypeOf it Is ButtonItem Then
                If it.SubItems.Count = 0 Then CType(it, ButtonItem).PerformItemClick(Nothing)
            ElseIf TypeOf it Is CheckBoxItem Then
                CType(it, CheckBoxItem).Checked = Not CType(it, CheckBoxItem).Checked
                it.RaiseClick()
            Else
                it.RaiseClick()
            End If
        End Sub
    End Class

    ''' <summary>The items of a bar, a ribbon or a parent item.</summary>
    Public Class SubItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseItem)

        Private mParentItem As BaseItem
        Private mOwner As Control

        Friend Sub New(ByVal ParentItem As BaseItem, ByVal Owner As Control)
            mParentItem = ParentItem
            mOwner = Owner
        End Sub

        Public Sub AddRange(ByVal Items As BaseItem())
            For Each it As BaseItem In Items
                Add(it)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BaseItem)
            item.ParentItem = mParentItem
            item.Owner = mOwner
            MyBase.InsertItem(index, item)
            item.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim it As BaseItem = Me(index)
            MyBase.RemoveItem(index)
            Detach(it)
        End Sub

        Protected Overrides Sub ClearItems()
            Dim old As New List(Of BaseItem)(Me)
            MyBase.ClearItems()
            For Each it As BaseItem In old
                Detach(it)
            Next
        End Sub

        Private Sub Detach(ByVal it As BaseItem)
            If it.HostControl IsNot Nothing AndAlso it.HostControl.Parent IsNot Nothing Then
                it.HostControl.Parent.Controls.Remove(it.HostControl)
            End If
            it.Changed()
            it.ParentItem = Nothing
            it.Owner = Nothing
        End Sub
    End Class

    Public Class ButtonItem
        Inherits BaseItem

        Private mChecked As Boolean
        Private mImage As Image
        Private mImagePosition As eImagePosition

        Public Event CheckedChanged As EventHandler

        Public Property AutoCheckOnClick As Boolean

        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(ByVal value As Boolean)
                If mChecked = value Then Return
                mChecked = value
                Changed()
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Image As Image
            Get
                Return mImage
            End Get
            Set(ByVal value As Image)
                mImage = value
                Changed()
            End Set
        End Property

        Public Property ImagePosition As eImagePosition
            Get
                Return mImagePosition
            End Get
            Set(ByVal value As eImagePosition)
                mImagePosition = value
                Changed()
            End Set
        End Property

        ''' <summary>What a click does: check toggling, Click, and the drop-down of the sub-items.</summary>
        Friend Sub PerformItemClick(ByVal Source As Control, Optional ByVal At As Point = Nothing)
            If AutoCheckOnClick Then Checked = Not Checked
            RaiseClick()
            If Source IsNot Nothing AndAlso SubItems.Count > 0 Then
                Dim menu As New ContextMenuStrip
                FillMenu(menu.Items, SubItems)
                If At.IsEmpty Then At = New Point(0, Source.Height)
                menu.Show(Source, At)
            End If
        End Sub

        Friend Overrides Function CreateHost() As Control
            Dim b As New Button
            b.FlatStyle = FlatStyle.Flat
            b.FlatAppearance.BorderSize = 0
            b.TabStop = False
            AddHandler b.Click, Sub(s, e) PerformItemClick(b)
            Return b
        End Function

        Friend Overrides Sub UpdateHost()
            Dim b As Button = CType(HostControl, Button)
            b.Text = Text
            b.Enabled = Enabled
            b.Image = mImage
            b.BackColor = If(mChecked, Color.FromArgb(255, 205, 110), Color.Empty)
            Dim t As Size = MeasureText(Text, b.Font)
            If mImage Is Nothing Then
                b.Size = New Size(t.Width + 14, t.Height + 10)
            ElseIf mImagePosition = eImagePosition.Top OrElse mImagePosition = eImagePosition.Bottom Then
                b.TextImageRelation = If(mImagePosition = eImagePosition.Top, TextImageRelation.ImageAboveText, TextImageRelation.TextAboveImage)
                b.Size = New Size(Math.Max(t.Width, mImage.Width) + 14, t.Height + mImage.Height + 12)
            Else
                b.TextImageRelation = If(mImagePosition = eImagePosition.Left, TextImageRelation.ImageBeforeText, TextImageRelation.TextBeforeImage)
                b.Size = New Size(t.Width + mImage.Width + 18, Math.Max(t.Height, mImage.Height) + 10)
            End If
        End Sub
    End Class

    ''' <summary>A tab of the RibbonControl; its Panel is shown while it is selected.</summary>
    Public Class RibbonTabItem
        Inherits ButtonItem

        Private mPanel As RibbonPanel

        Public Event MouseDown As MouseEventHandler

        Public Property Panel As RibbonPanel
            Get
                Return mPanel
            End Get
            Set(ByVal value As RibbonPanel)
                mPanel = value
                Changed()
            End Set
        End Property

        Friend Sub RaiseMouseDown(ByVal e As MouseEventArgs)
            RaiseEvent MouseDown(Me, e)
        End Sub
    End Class

    ''' <summary>The application button at the left of the tab strip; a click drops down its SubItems.</summary>
    Public Class Office2007StartButton
        Inherits ButtonItem
    End Class

    ''' <summary>Lays out its SubItems in a row or a column.</summary>
    Public Class ItemContainer
        Inherits BaseItem

        Private mOrientation As eOrientation = eOrientation.Horizontal

        Public Property LayoutOrientation As eOrientation
            Get
                Return mOrientation
            End Get
            Set(ByVal value As eOrientation)
                mOrientation = value
                Changed()
            End Set
        End Property
    End Class

    Public Class CheckBoxChangeEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub CheckBoxChangeEventHandler(ByVal sender As Object, ByVal e As CheckBoxChangeEventArgs)

    Public Class CheckBoxItem
        Inherits BaseItem

        Private mChecked As Boolean

        Public Event CheckedChanged As CheckBoxChangeEventHandler

        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(ByVal value As Boolean)
                If mChecked = value Then Return
                mChecked = value
                Changed()
                RaiseEvent CheckedChanged(Me, New CheckBoxChangeEventArgs)
            End Set
        End Property

        Friend Overrides Function CreateHost() As Control
            Dim c As New CheckBox
            c.TabStop = False
            AddHandler c.CheckedChanged, Sub(s, e) Checked = c.Checked
            AddHandler c.Click, Sub(s, e) RaiseClick()
            Return c
        End Function

        Friend Overrides Sub UpdateHost()
            CType(HostControl, CheckBox).Checked = mChecked
            FitHost(24)
        End Sub
    End Class

    Public Class LabelItem
        Inherits BaseItem

        Friend Overrides Function CreateHost() As Control
            Return New Label With {.TextAlign = ContentAlignment.MiddleLeft}
        End Function

        Friend Overrides Sub UpdateHost()
            FitHost(6)
        End Sub
    End Class

    ''' <summary>A drop-down list on a bar; it keeps its items in its own ComboBox.</summary>
    Public Class ComboBoxItem
        Inherits BaseItem

        Private mCombo As New ComboBox
        Private mExpanded As Boolean

        Public Event SelectedIndexChanged As EventHandler
        Public Event ExpandChange As EventHandler

        Public Sub New()
            mCombo.DropDownStyle = ComboBoxStyle.DropDownList
            mCombo.Width = 100
            AddHandler mCombo.SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedIndexChanged(Me, e)
            AddHandler mCombo.DropDown, Sub(s, e)
                                            mExpanded = True
                                            RaiseEvent ExpandChange(Me, e)
                                        End Sub
            AddHandler mCombo.DropDownClosed, Sub(s, e)
                                                  mExpanded = False
                                                  RaiseEvent ExpandChange(Me, e)
                                              End Sub
        End Sub

        Public Property CommandParameter As Object

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return mCombo.Items
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return mCombo.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                mCombo.SelectedIndex = value
            End Set
        End Property

        Public ReadOnly Property SelectedItem As Object
            Get
                Return mCombo.SelectedItem
            End Get
        End Property

        Public ReadOnly Property SelectedText As String
            Get
                If mCombo.SelectedIndex < 0 Then Return ""
                Return mCombo.GetItemText(mCombo.SelectedItem)
            End Get
        End Property

        Public ReadOnly Property Expanded As Boolean
            Get
                Return mExpanded
            End Get
        End Property

        Public Property ComboWidth As Integer
            Get
                Return mCombo.Width
            End Get
            Set(ByVal value As Integer)
                mCombo.Width = value
                Changed()
            End Set
        End Property

        Public Property DropDownHeight As Integer
            Get
                Return mCombo.DropDownHeight
            End Get
            Set(ByVal value As Integer)
                mCombo.DropDownHeight = value
            End Set
        End Property

        Friend Overrides Function CreateHost() As Control
            Return mCombo
        End Function
    End Class

    ''' <summary>Holds the RibbonBars of one tab.</summary>
    Public Class RibbonPanel
        Inherits Panel

        ''' <summary>Bars wider than the window scroll into reach.</summary>
        Public Sub New()
            AutoScroll = True
        End Sub

        ''' <summary>Scrolls over the bars' own width: Mono measures the scrolled area before it docks them.</summary>
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim w As Integer = 0
            For Each c As Control In Controls
                If c.Visible Then w += c.Width
            Next
            If AutoScrollMinSize.Width <> w Then AutoScrollMinSize = New Size(w, 0)
        End Sub
    End Class

    ''' <summary>A group of items with its caption (Text) under them; its width follows its items.</summary>
    Public Class RibbonBar
        Inherits Control

        Private Const CaptionHeight As Integer = 18

        Public Sub New()
            Items = New SubItemsCollection(Nothing, Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public ReadOnly Property Items As SubItemsCollection

        ''' <summary>Places the item hosts and fits the width to them.</summary>
        Friend Sub LayoutItems()
            Dim s As Size = Arrange(Items, Me, False, 4)
            Dim w As Integer = Math.Max(s.Width + 8, BaseItem.MeasureText(Text, Font).Width + 10)
            If Width <> w Then Width = w
            Invalidate()
        End Sub

        Private Shared Function Arrange(ByVal list As SubItemsCollection, ByVal host As Control, ByVal Vertical As Boolean, ByVal Start As Integer) As Size
            Dim x As Integer = Start, y As Integer = If(Start > 0, 2, 0), w As Integer = 0, h As Integer = 0
            For Each it As BaseItem In list
                Dim c As Control = it.GetHost()
                If c.Parent IsNot host Then host.Controls.Add(c)
                c.Visible = it.Visible
                If Not it.Visible Then Continue For
                If TypeOf it Is ItemContainer Then
                    c.Size = Arrange(it.SubItems, c, CType(it, ItemContainer).LayoutOrientation = eOrientation.Vertical, 0)
                End If
                c.Location = New Point(x, y)
                If Vertical Then
                    y += c.Height + 1
                    w = Math.Max(w, c.Width)
                    h = y
                Else
                    x += c.Width + 2
                    h = Math.Max(h, c.Height)
                    w = x
                End If
            Next
            Return New Size(w, h)
        End Function

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            LayoutItems()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim cap As New Rectangle(0, Height - CaptionHeight, Width - 1, CaptionHeight)
            Using b As New SolidBrush(Color.FromArgb(BackColor.R * 9 \ 10, BackColor.G * 9 \ 10, BackColor.B * 9 \ 10))
                e.Graphics.FillRectangle(b, cap)
            End Using
            TextRenderer.DrawText(e.Graphics, Text, Font, cap, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            e.Graphics.DrawLine(SystemPens.ControlDark, Width - 1, 2, Width - 1, Height - 3)
        End Sub
    End Class

    ''' <summary>
    ''' The ribbon: a tab strip (start button and the visible RibbonTabItems) over the selected tab's
    ''' RibbonPanel.
    ''' </summary>
    Public Class RibbonControl
        Inherits HeaderedControl

        Private mSelected As RibbonTabItem
        Private mScheme As Rendering.eOffice2007ColorScheme

        Public Sub New()
            MyBase.New(26)
            Items = New SubItemsCollection(Nothing, Me)
            AddStrip(New TabStrip(Me))
            Dock = DockStyle.Top
            Height = 150
            Office2007ColorTable = Rendering.eOffice2007ColorScheme.Blue
        End Sub

        Public ReadOnly Property Items As SubItemsCollection

        Public Property SelectedRibbonTabItem As RibbonTabItem
            Get
                Return mSelected
            End Get
            Set(ByVal value As RibbonTabItem)
                mSelected = value
                LayoutTabs()
            End Set
        End Property

        ''' <summary>The colour scheme: the ribbon takes plain colours for each one.</summary>
        Public Property Office2007ColorTable As Rendering.eOffice2007ColorScheme
            Get
                Return mScheme
            End Get
            Set(ByVal value As Rendering.eOffice2007ColorScheme)
                mScheme = value
                Select Case value
                    Case Rendering.eOffice2007ColorScheme.Silver
                        BackColor = Color.FromArgb(221, 224, 230) : ForeColor = Color.Black : Strip.BackColor = Color.FromArgb(200, 204, 212)
                    Case Rendering.eOffice2007ColorScheme.Black
                        BackColor = Color.FromArgb(90, 90, 90) : ForeColor = Color.White : Strip.BackColor = Color.FromArgb(45, 45, 45)
                    Case Rendering.eOffice2007ColorScheme.VistaGlass
                        BackColor = Color.FromArgb(226, 236, 247) : ForeColor = Color.Black : Strip.BackColor = Color.FromArgb(168, 196, 228)
                    Case Else
                        BackColor = Color.FromArgb(213, 228, 246) : ForeColor = Color.Black : Strip.BackColor = Color.FromArgb(171, 202, 240)
                End Select
                Invalidate(True)
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is RibbonPanel Then
                e.Control.Dock = DockStyle.Fill
                LayoutTabs()
            End If
        End Sub

        ''' <summary>Shows the selected tab's panel (the first visible tab when none is chosen) and hides the others.</summary>
        Friend Sub LayoutTabs()
            If mSelected Is Nothing Then
                For Each it As BaseItem In Items
                    If TypeOf it Is RibbonTabItem AndAlso it.Visible Then
                        mSelected = CType(it, RibbonTabItem)
                        Exit For
                    End If
                Next
            End If
            For Each c As Control In Controls
                If TypeOf c Is RibbonPanel Then c.Visible = mSelected IsNot Nothing AndAlso mSelected.Panel Is c
            Next
            Strip.Invalidate()
        End Sub

        ''' <summary>Draws the start button and the tab headers, and takes their mouse clicks.</summary>
        Private Class TabStrip
            Inherits HeaderStrip(Of RibbonControl, BaseItem)

            Public Sub New(ByVal Ribbon As RibbonControl)
                MyBase.New(Ribbon, 2, 2)
            End Sub

            Protected Overrides Function Items() As IEnumerable(Of BaseItem)
                Return Owner.Items
            End Function

            ''' <summary>The header width of the start button or a visible tab.</summary>
            Protected Overrides Function HeaderWidth(ByVal it As BaseItem) As Integer
                If Not it.Visible Then Return 0
                If TypeOf it Is Office2007StartButton Then Return Math.Max(50, BaseItem.MeasureText(it.Text, Font).Width + 16)
                If TypeOf it Is RibbonTabItem Then Return BaseItem.MeasureText(it.Text, Font).Width + 18
                Return 0
            End Function

            Protected Overrides Sub PaintHeader(ByVal g As Graphics, ByVal it As BaseItem, ByVal r As Rectangle)
                If TypeOf it Is Office2007StartButton Then
                    Using b As New SolidBrush(Color.FromArgb(236, 140, 40))
                        g.FillRectangle(b, New Rectangle(r.X, r.Y, r.Width, r.Height - 3))
                    End Using
                    TextRenderer.DrawText(g, If(it.Text = "", "Menu", it.Text), Font, r, Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                Else
                    If it Is Owner.SelectedRibbonTabItem Then
                        Using b As New SolidBrush(Owner.BackColor)
                            g.FillRectangle(b, r)
                        End Using
                        g.DrawLines(SystemPens.ControlDark, {New Point(r.Left, r.Bottom), New Point(r.Left, r.Top), New Point(r.Right, r.Top), New Point(r.Right, r.Bottom)})
                    End If
                    TextRenderer.DrawText(g, it.Text, Font, r, If(it.Enabled, Owner.ForeColor, SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                End If
            End Sub

            ''' <summary>A press on a header goes to its item.</summary>
            Protected Overrides Sub OnHeaderDown(ByVal it As BaseItem, ByVal r As Rectangle, ByVal e As MouseEventArgs)
                If Not it.Enabled Then Return
                If TypeOf it Is Office2007StartButton Then
                    If e.Button = MouseButtons.Left Then CType(it, ButtonItem).PerformItemClick(Me, New Point(r.Left, r.Bottom))
                Else
                    Dim tab As RibbonTabItem = CType(it, RibbonTabItem)
                    If e.Button = MouseButtons.Left Then Owner.SelectedRibbonTabItem = tab
                    tab.RaiseMouseDown(e)
                    If e.Button = MouseButtons.Left Then tab.RaiseClick()
                End If
            End Sub

            ''' <summary>A press beside the headers is the ribbon's own MouseDown.</summary>
            Protected Overrides Sub OnStripDown(ByVal e As MouseEventArgs)
                Owner.OnMouseDown(e)
            End Sub
        End Class
    End Class

End Namespace
