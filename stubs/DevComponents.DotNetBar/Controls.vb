' Stand-in for DevComponents.DotNetBar : labels, buttons, panels, the tab control and the expandable splitter, built on the nearest Windows Forms controls.

Namespace Global.DevComponents.DotNetBar

    Public Class LabelX
        Inherits Label

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        ''' <summary>
        ''' TextAlignment is only stored here and is never copied to the Label's TextAlign, so the
        ''' text keeps the Label's alignment. DotNetBar's LabelX aligns its text by this property.
        ''' </summary>
        Public Property TextAlignment As StringAlignment
        Public Property CommandParameter As Object
    End Class

    Public Class ButtonX
        Inherits Button

        Private mImagePosition As eImagePosition

        Public Property ColorTable As eButtonColor
        Public Property ImageFixedSize As Size
        ''' <summary>
        ''' Checked and AutoCheckOnClick are only stored in this stub, so a click never toggles
        ''' Checked and nothing draws the checked state. In DotNetBar, AutoCheckOnClick makes each
        ''' click flip Checked.
        ''' </summary>
        Public Property Checked As Boolean
        Public Property AutoCheckOnClick As Boolean
        Public Property CommandParameter As Object

        Public Property ImagePosition As eImagePosition
            Get
                Return mImagePosition
            End Get
            Set(ByVal value As eImagePosition)
                mImagePosition = value
                ' Only eImagePosition.Top is mapped onto TextImageRelation here. Any other
                ' position leaves the button's image layout as it was, whereas ButtonX places the
                ' image on the side named.
                If value = eImagePosition.Top Then TextImageRelation = TextImageRelation.ImageAboveText
            End Set
        End Property
    End Class

    ''' <summary>A panel that also shows its Text.</summary>
    Public Class PanelEx
        Inherits Panel

        Public ReadOnly Property Style As New ItemStyle
        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As eDotNetBarStyle

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' Only the Alignment of Style is used in this stub. DotNetBar's PanelEx also draws its
            ' background colours, gradient and border from Style, and those are left out here, as
            ' are CanvasColor and ColorSchemeStyle.
            Using f As New StringFormat With {.Alignment = Style.Alignment, .LineAlignment = StringAlignment.Center}
                Using b As New SolidBrush(ForeColor)
                    e.Graphics.DrawString(Text, Font, b, ClientRectangle, f)
                End Using
            End Using
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

    ''' <summary>A tab of a TabControl: its caption (Text) and the control shown while it is selected.</summary>
    Public Class TabItem
        Inherits Component

        Private mText As String = ""
        Private mVisible As Boolean = True
        Friend Owner As TabControl

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Name As String
        Public Property AttachedControl As Control

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = value
                If Owner IsNot Nothing Then Owner.LayoutTabs()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                If Owner IsNot Nothing Then Owner.LayoutTabs()
            End Set
        End Property
    End Class

    Public Class TabsCollection
        Inherits System.Collections.ObjectModel.Collection(Of TabItem)

        Private mOwner As TabControl

        Friend Sub New(ByVal Owner As TabControl)
            mOwner = Owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TabItem)
            item.Owner = mOwner
            MyBase.InsertItem(index, item)
            mOwner.LayoutTabs()
        End Sub
    End Class

    Public Class TabControlPanel
        Inherits Panel

        Public ReadOnly Property Style As New ItemStyle
        Public Property TabItem As TabItem
    End Class

    ''' <summary>
    ''' A control with a strip of headers along its top over the area its other controls fill: the
    ''' base of TabControl and RibbonControl, which each add their own strip.
    ''' </summary>
    Public MustInherit Class HeaderedControl
        Inherits Control

        Private mStripHeight As Integer
        Private mStrip As Control

        Friend Sub New(ByVal StripHeight As Integer)
            mStripHeight = StripHeight
        End Sub

        Friend Sub AddStrip(ByVal Strip As Control)
            mStrip = Strip
            Controls.Add(Strip)
        End Sub

        Friend ReadOnly Property Strip As Control
            Get
                Return mStrip
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(0, mStripHeight, ClientSize.Width, Math.Max(0, ClientSize.Height - mStripHeight))
            End Get
        End Property

        ''' <summary>Lays out once the handle exists: a ResumeLayout(False) in designer code leaves the layout pending under Mono.</summary>
        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            mStrip.Bounds = New Rectangle(0, 0, ClientSize.Width, mStripHeight)
            MyBase.OnLayout(e)
        End Sub
    End Class

    ''' <summary>
    ''' The strip of a HeaderedControl: a header for each item (of type T) that HeaderWidth gives a
    ''' width, in a row from Start with Gap between them, for its Owner. A press on a header goes to OnHeaderDown,
    ''' one beside them to OnStripDown. Where Navigates is set and the headers do not fit, a
    ''' navigation box at the right end scrolls them a header at a time.
    ''' </summary>
    Friend MustInherit Class HeaderStrip(Of TOwner As HeaderedControl, T)
        Inherits Control

        Private Const NavWidth As Integer = 34
        Protected Owner As TOwner
        Private mStart As Integer
        Private mGap As Integer
        Private mFirst As Integer

        Public Sub New(ByVal Owner As TOwner, ByVal Start As Integer, ByVal Gap As Integer)
            Me.Owner = Owner
            mStart = Start
            mGap = Gap
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Protected MustOverride Function Items() As IEnumerable(Of T)
        ''' <summary>The width of the item's header, or 0 for an item that has none.</summary>
        Protected MustOverride Function HeaderWidth(ByVal Item As T) As Integer
        Protected MustOverride Sub PaintHeader(ByVal g As Graphics, ByVal Item As T, ByVal r As Rectangle)
        Protected MustOverride Sub OnHeaderDown(ByVal Item As T, ByVal r As Rectangle, ByVal e As MouseEventArgs)

        Protected Overridable Sub OnStripDown(ByVal e As MouseEventArgs)
        End Sub

        Protected Overridable ReadOnly Property Navigates As Boolean
            Get
                Return False
            End Get
        End Property

        Private Function AllHeaders() As List(Of KeyValuePair(Of T, Rectangle))
            Dim l As New List(Of KeyValuePair(Of T, Rectangle))
            Dim x As Integer = mStart
            For Each it As T In Items()
                Dim w As Integer = HeaderWidth(it)
                If w = 0 Then Continue For
                l.Add(New KeyValuePair(Of T, Rectangle)(it, New Rectangle(x, 2, w, Height - 2)))
                x += w + mGap
            Next
            Return l
        End Function

        Private Function Navigating(ByVal All As List(Of KeyValuePair(Of T, Rectangle))) As Boolean
            Return Navigates AndAlso All.Count > 0 AndAlso All(All.Count - 1).Value.Right > Width
        End Function

        ''' <summary>The headers shown: all of them, or with the navigation box those from the first scrolled to that fit before it.</summary>
        Friend Function Headers() As List(Of KeyValuePair(Of T, Rectangle))
            Dim All As List(Of KeyValuePair(Of T, Rectangle)) = AllHeaders()
            If Not Navigating(All) Then Return All
            mFirst = Math.Min(mFirst, All.Count - 1)
            Dim l As New List(Of KeyValuePair(Of T, Rectangle))
            Dim Shift As Integer = All(mFirst).Value.Left - mStart
            For i As Integer = mFirst To All.Count - 1
                Dim r As Rectangle = All(i).Value
                r.Offset(-Shift, 0)
                If r.Right > Width - NavWidth Then Exit For
                l.Add(New KeyValuePair(Of T, Rectangle)(All(i).Key, r))
            Next
            Return l
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each h As KeyValuePair(Of T, Rectangle) In Headers()
                PaintHeader(e.Graphics, h.Key, h.Value)
            Next
            If Navigating(AllHeaders()) Then
                Dim x As Integer = Width - NavWidth + 4, y As Integer = Height \ 2
                e.Graphics.FillPolygon(SystemBrushes.ControlText, {New Point(x + 10, y - 5), New Point(x + 10, y + 5), New Point(x + 4, y)})
                e.Graphics.FillPolygon(SystemBrushes.ControlText, {New Point(x + 18, y - 5), New Point(x + 18, y + 5), New Point(x + 24, y)})
            End If
        End Sub

        ''' <summary>A press on the navigation box's left or right half scrolls the headers a header back or on.</summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim All As List(Of KeyValuePair(Of T, Rectangle)) = AllHeaders()
            If Navigating(All) AndAlso e.X >= Width - NavWidth Then
                If e.X < Width - NavWidth \ 2 Then
                    mFirst = Math.Max(0, mFirst - 1)
                ElseIf Headers().Count < All.Count - mFirst Then
                    mFirst += 1
                End If
                Invalidate()
                Return
            End If
            For Each h As KeyValuePair(Of T, Rectangle) In Headers()
                If h.Value.Contains(e.Location) Then
                    OnHeaderDown(h.Key, h.Value, e)
                    Return
                End If
            Next
            OnStripDown(e)
        End Sub
    End Class

    ''' <summary>
    ''' A strip of the visible tabs over the selected tab's AttachedControl; the attached controls
    ''' of the other tabs are hidden. The FixedWithNavigationBox layout scrolls the tabs with a navigation box.
    ''' </summary>
    Public Class TabControl
        Inherits HeaderedControl
        Implements ISupportInitialize

        Private mIndex As Integer = -1
        Private mInit As Boolean

        Public Event SelectedTabChanged As EventHandler

        Public Sub New()
            MyBase.New(24)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            Tabs = New TabsCollection(Me)
            AddStrip(New TabStrip(Me))
        End Sub

        Public ReadOnly Property Tabs As TabsCollection
        Public ReadOnly Property ColorScheme As New TabColorScheme
        ''' <summary>
        ''' CanReorderTabs is only stored here, so headers cannot be dragged to a new place.
        ''' DotNetBar's TabControl lets the user reorder tabs by dragging when it is set.
        ''' </summary>
        Public Property CanReorderTabs As Boolean
        Public Property SelectedTabFont As Font
        ''' <summary>
        ''' Style and ColorScheme have no effect in this stub, since every header is drawn in system
        ''' colours. DotNetBar draws the tabs in the chosen style and scheme.
        ''' </summary>
        Public Property Style As eTabStripStyle
        Public Property TabLayoutType As eTabLayoutType

        Public Property SelectedTabIndex As Integer
            Get
                Return mIndex
            End Get
            Set(ByVal value As Integer)
                If mIndex = value Then Return
                mIndex = value
                LayoutTabs()
                RaiseEvent SelectedTabChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            LayoutTabs()
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control IsNot Strip Then e.Control.Dock = DockStyle.Fill
        End Sub

        ''' <summary>Shows the selected tab's control (the first visible tab's when the selected one is hidden).</summary>
        Friend Sub LayoutTabs()
            If mInit Then Return
            If mIndex < 0 OrElse mIndex >= Tabs.Count OrElse Not Tabs(mIndex).Visible Then
                For i As Integer = 0 To Tabs.Count - 1
                    If Tabs(i).Visible Then
                        SelectedTabIndex = i
                        Return
                    End If
                Next
            End If
            For i As Integer = 0 To Tabs.Count - 1
                If Tabs(i).AttachedControl IsNot Nothing Then Tabs(i).AttachedControl.Visible = (i = mIndex)
            Next
            Strip.Invalidate()
        End Sub

        ''' <summary>The headers of the visible tabs, by index.</summary>
        Private Class TabStrip
            Inherits HeaderStrip(Of TabControl, Integer)

            Public Sub New(ByVal Tabs As TabControl)
                MyBase.New(Tabs, 1, 0)
            End Sub

            Protected Overrides Function Items() As IEnumerable(Of Integer)
                Dim l As New List(Of Integer)
                For i As Integer = 0 To Owner.Tabs.Count - 1
                    If Owner.Tabs(i).Visible Then l.Add(i)
                Next
                Return l
            End Function

            Protected Overrides Function HeaderWidth(ByVal i As Integer) As Integer
                Return TextRenderer.MeasureText(Owner.Tabs(i).Text & " ", HeaderFont(i)).Width + 14
            End Function

            Protected Overrides ReadOnly Property Navigates As Boolean
                Get
                    Return Owner.TabLayoutType = eTabLayoutType.FixedWithNavigationBox
                End Get
            End Property

            Private Function HeaderFont(ByVal i As Integer) As Font
                If i = Owner.SelectedTabIndex AndAlso Owner.SelectedTabFont IsNot Nothing Then Return Owner.SelectedTabFont
                Return Font
            End Function

            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                e.Graphics.DrawLine(SystemPens.ControlDark, 0, Height - 1, Width, Height - 1)
                MyBase.OnPaint(e)
            End Sub

            Protected Overrides Sub PaintHeader(ByVal g As Graphics, ByVal i As Integer, ByVal r As Rectangle)
                If i = Owner.SelectedTabIndex Then
                    g.FillRectangle(SystemBrushes.Window, r)
                Else
                    g.FillRectangle(SystemBrushes.Control, New Rectangle(r.X, r.Y + 2, r.Width, r.Height - 3))
                End If
                g.DrawRectangle(SystemPens.ControlDark, New Rectangle(r.X, r.Y, r.Width, r.Height))
                TextRenderer.DrawText(g, Owner.Tabs(i).Text, HeaderFont(i), r, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End Sub

            Protected Overrides Sub OnHeaderDown(ByVal i As Integer, ByVal r As Rectangle, ByVal e As MouseEventArgs)
                Owner.SelectedTabIndex = i
            End Sub
        End Class
    End Class

    Public Class ExpandedChangeEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ExpandChangeEventHandler(ByVal sender As Object, ByVal e As ExpandedChangeEventArgs)

    ''' <summary>A bar that toggles Expanded when clicked and raises ExpandedChanged on every change.</summary>
    Public Class ExpandableSplitter
        Inherits Control

        Private mExpanded As Boolean = True

        Public Event ExpandedChanged As ExpandChangeEventHandler

        Public Sub New()
            Cursor = Cursors.Hand
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>
        ''' In this stub, setting Expanded only repaints the arrow and raises ExpandedChanged.
        ''' Nothing is hidden or shown, and dragging resizes nothing. DotNetBar's ExpandableSplitter
        ''' works as a Windows Forms Splitter and collapses or restores its ExpandableControl.
        ''' </summary>
        Public Property Expanded As Boolean
            Get
                Return mExpanded
            End Get
            Set(ByVal value As Boolean)
                If mExpanded = value Then Return
                mExpanded = value
                Invalidate()
                RaiseEvent ExpandedChanged(Me, New ExpandedChangeEventArgs)
            End Set
        End Property

        ''' <summary>
        ''' The colour and colour-scheme-part properties below are only stored in this stub. Only
        ''' ExpandFillColor is drawn, as the arrow's fill.
        ''' </summary>
        Public Property Style As eSplitterStyle
        Public Property BackColor2 As Color
        Public Property ExpandFillColor As Color
        Public Property ExpandLineColor As Color
        Public Property GripDarkColor As Color
        Public Property GripLightColor As Color
        Public Property HotBackColor As Color
        Public Property HotBackColor2 As Color
        Public Property HotExpandFillColor As Color
        Public Property HotExpandLineColor As Color
        Public Property HotGripDarkColor As Color
        Public Property HotGripLightColor As Color
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property ExpandFillColorSchemePart As eColorSchemePart
        Public Property ExpandLineColorSchemePart As eColorSchemePart
        Public Property GripDarkColorSchemePart As eColorSchemePart
        Public Property GripLightColorSchemePart As eColorSchemePart
        Public Property HotBackColorSchemePart As eColorSchemePart
        Public Property HotBackColor2SchemePart As eColorSchemePart
        Public Property HotExpandFillColorSchemePart As eColorSchemePart
        Public Property HotExpandLineColorSchemePart As eColorSchemePart
        Public Property HotGripDarkColorSchemePart As eColorSchemePart
        Public Property HotGripLightColorSchemePart As eColorSchemePart

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Expanded = Not Expanded
        End Sub

        ''' <summary>A small arrow in the middle pointing the way a click moves the split.</summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim cx As Integer = Width \ 2, cy As Integer = Height \ 2, d As Integer = If(mExpanded, 1, -1) * Math.Max(2, Math.Min(4, Width \ 2))
            Dim fill As Color = If(ExpandFillColor.IsEmpty, SystemColors.ControlDark, ExpandFillColor)
            Using b As New SolidBrush(fill)
                e.Graphics.FillPolygon(b, {New Point(cx + d, cy - 6), New Point(cx + d, cy + 6), New Point(cx - d, cy)})
            End Using
        End Sub
    End Class

End Namespace

Namespace Global.DevComponents.DotNetBar.Controls

    ''' <summary>A panel with a border and its Text as a title along the top.</summary>
    Public Class GroupPanel
        Inherits Panel

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Style As New ElementStyle
        ''' <summary>
        ''' StyleMouseDown, StyleMouseOver, DrawTitleBox, Style, CanvasColor and ColorSchemeStyle
        ''' have no effect in this stub, which draws a plain border and title line. DotNetBar's
        ''' GroupPanel paints these styles and the title box.
        ''' </summary>
        Public ReadOnly Property StyleMouseDown As New ElementStyle
        Public ReadOnly Property StyleMouseOver As New ElementStyle
        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DrawTitleBox As Boolean
        Public Property TitleImage As Image

        Private ReadOnly Property TitleHeight As Integer
            Get
                If Text = "" Then Return 0
                Return Font.Height + 4
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r As Rectangle = MyBase.DisplayRectangle
                Return New Rectangle(r.X + 1, r.Y + TitleHeight + 1, Math.Max(0, r.Width - 2), Math.Max(0, r.Height - TitleHeight - 2))
            End Get
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            PerformLayout()
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If TitleHeight > 0 Then
                Dim x As Integer = 4
                If TitleImage IsNot Nothing Then
                    e.Graphics.DrawImage(TitleImage, New Rectangle(2, 2, TitleHeight - 4, TitleHeight - 4))
                    x = TitleHeight
                End If
                TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(x, 0, Width - x, TitleHeight), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
                e.Graphics.DrawLine(SystemPens.ControlDark, 0, TitleHeight, Width, TitleHeight)
            End If
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
        End Sub
    End Class

    ''' <summary>A ComboBox that draws its own items when set to owner-draw.</summary>
    Public Class ComboBoxEx
        Inherits ComboBox

        Public Property CommandParameter As Object

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 Then
                TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), e.Font, e.Bounds, e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub
    End Class

    Public Class DataGridViewX
        Inherits DataGridView
    End Class

End Namespace
