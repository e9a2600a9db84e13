' Stand-in for the Infragistics Windows Forms controls (which can't be had here), written from
' what src/ uses: the tab control of Infragistics.Win.UltraWinTabControl. It paints a plain strip
' of tabs (on the left for TabOrientation.LeftTop, else on top) and shows the selected tab's page
' over the rest; a click on a tab selects it. The pages are panels held in the tab control's own
' Controls.

Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinTabControl

    ''' <summary>
    ''' Tabs added through the Tabs collection get the control as Owner, and the first one added
    ''' becomes selected. Setting a tab's page, the orientation or the shared page makes the control
    ''' re-size every page to the area beside the strip and show only the selected tab's page, as do
    ''' a layout, an added control and EndInit. A tab's new text only repaints.
    ''' </summary>
    Public Enum ViewStyle : [Default] : Office2007 : End Enum

    ''' <summary>A page of a tab: a Panel holding the page's controls.</summary>
    Public Class UltraTabPageControl
        Inherits Panel
    End Class

    ''' <summary>The page of controls shared by all tabs (shown only when it holds some).</summary>
    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    ''' <summary>One tab: its text and its page.</summary>
    Public Class UltraTab
        Friend Owner As UltraTabControl
        Private _text As String = ""
        Private _tabPage As UltraTabPageControl

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, "")
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property

        Public Property TabPage As UltraTabPageControl
            Get
                Return _tabPage
            End Get
            Set(ByVal value As UltraTabPageControl)
                _tabPage = value
                If Owner IsNot Nothing Then Owner.ArrangePages()
            End Set
        End Property
    End Class

    Public Class UltraTabsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraTab)
        Private ReadOnly _owner As UltraTabControl

        Friend Sub New(ByVal owner As UltraTabControl)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal tabs As UltraTab())
            For Each t As UltraTab In tabs
                Add(t)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As UltraTab)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            _owner.TabsChanged()
        End Sub
    End Class

    Public Class UltraTabControl
        Inherits Control
        Implements ISupportInitialize

        Private Const StripWidth As Integer = 75, TabHeight As Integer = 24, TabWidth As Integer = 100
        Private _selectedTab As UltraTab
        Private _tabOrientation As Infragistics.Win.UltraWinTabs.TabOrientation
        Private _sharedControlsPage As UltraTabSharedControlsPage

        Public Sub New()
            Tabs = New UltraTabsCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public ReadOnly Property Tabs As UltraTabsCollection
        Public Property TextOrientation As Infragistics.Win.UltraWinTabs.TextOrientation
        ''' <summary>
        ''' ViewStyle and TextOrientation are only stored and never read, so in this stub neither
        ''' changes how the tabs look, unlike Infragistics, where the view style sets how they are
        ''' drawn.
        ''' </summary>
        Public Property ViewStyle As ViewStyle

        Public Property TabOrientation As Infragistics.Win.UltraWinTabs.TabOrientation
            Get
                Return _tabOrientation
            End Get
            Set(ByVal value As Infragistics.Win.UltraWinTabs.TabOrientation)
                _tabOrientation = value
                ArrangePages()
                Invalidate()
            End Set
        End Property

        Public Property SharedControlsPage As UltraTabSharedControlsPage
            Get
                Return _sharedControlsPage
            End Get
            Set(ByVal value As UltraTabSharedControlsPage)
                _sharedControlsPage = value
                ArrangePages()
            End Set
        End Property

        ''' <summary>The tab whose page is shown (the first one until a tab is clicked).</summary>
        Friend Property SelectedTab As UltraTab
            Get
                Return _selectedTab
            End Get
            Set(ByVal value As UltraTab)
                If value Is Nothing OrElse Not Tabs.Contains(value) Then Return
                _selectedTab = value
                ArrangePages()
                Invalidate()
            End Set
        End Property

        Private ReadOnly Property TabsOnLeft As Boolean
            Get
                Return _tabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.LeftTop
            End Get
        End Property

        Private Function TabBounds(ByVal index As Integer) As Rectangle
            If TabsOnLeft Then Return New Rectangle(0, index * TabHeight, StripWidth, TabHeight)
            Return New Rectangle(index * TabWidth, 0, TabWidth, TabHeight)
        End Function

        Friend Sub TabsChanged()
            If _selectedTab Is Nothing Then _selectedTab = Tabs(0)
            ArrangePages()
            Invalidate()
        End Sub

        ''' <summary>Places the selected tab's page over the page area and hides the other pages
        ''' (the designer leaves hidden pages at -10000,-10000).</summary>
        Friend Sub ArrangePages()
            Dim area As Rectangle = If(TabsOnLeft, New Rectangle(StripWidth, 0, Math.Max(0, Width - StripWidth), Height),
                                       New Rectangle(0, TabHeight, Width, Math.Max(0, Height - TabHeight)))
            For Each t As UltraTab In Tabs
                If t.TabPage Is Nothing Then Continue For
                t.TabPage.Bounds = area
                t.TabPage.Visible = t Is _selectedTab
                If t Is _selectedTab Then t.TabPage.BringToFront()
            Next
            If _sharedControlsPage IsNot Nothing Then
                _sharedControlsPage.Bounds = area
                _sharedControlsPage.Visible = _sharedControlsPage.Controls.Count > 0
                _sharedControlsPage.SendToBack()
            End If
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ArrangePages()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            ArrangePages()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            For i As Integer = 0 To Tabs.Count - 1
                If TabBounds(i).Contains(e.Location) Then SelectedTab = Tabs(i)
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.Clear(SystemColors.Control)
            For i As Integer = 0 To Tabs.Count - 1
                Dim r As Rectangle = TabBounds(i)
                Dim selected As Boolean = Tabs(i) Is _selectedTab
                e.Graphics.FillRectangle(If(selected, SystemBrushes.Window, SystemBrushes.ControlLight), r)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                TextRenderer.DrawText(e.Graphics, Tabs(i).Text, Font, r, If(selected, SystemColors.HotTrack, SystemColors.ControlText),
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ArrangePages()
        End Sub
    End Class

End Namespace
