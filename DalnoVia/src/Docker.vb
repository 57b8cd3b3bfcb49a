''' <summary>
''' Tabbed container: each panel added with AddPanel gets a tab in the tab bar, and one panel shows
''' at a time. TransitionTo remembers the panel it left, so UndoTransition can go back to it.
''' </summary>
Public Class Docker
    Inherits Panel

    ''' <summary>
    ''' Raised only for tab clicks, not for CutTo or TransitionTo called from code.
    ''' </summary>
    Public Event TabTransition(newname As String)

    Private ReadOnly TabBar As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False}
    Private ReadOnly Content As New Panel With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' Holds only panels added with AddPanel, each with its tab button.
    ''' </summary>
    Private ReadOnly Tabs As New Dictionary(Of Panel, Button)
    Private Current As Panel
    ''' <summary>
    ''' Set only by TransitionTo and read by UndoTransition.
    ''' </summary>
    Private Previous As Panel

    Public Property AutoSizeTabTitles As Boolean = True
    Public Property AutomaticTransitionDirection As Boolean = True
    Public Property TransitionDirection As AnimatedPanel.Directions = AnimatedPanel.Directions.Right

    Public Sub New()
        Controls.Add(Content)
        ' The tab bar is added after Content, so docking gives it its edge first and Content fills
        ' what is left.
        Controls.Add(TabBar)
        TabBarPosition = DockStyle.Top
    End Sub

    Public Property TabBarPosition As DockStyle
        Get
            Return TabBar.Dock
        End Get
        Set(value As DockStyle)
            TabBar.Dock = value
            ' Left or Right stacks the tabs vertically; any other dock lays them out left to
            ' right.
            TabBar.FlowDirection = If(value = DockStyle.Left Or value = DockStyle.Right, FlowDirection.TopDown, FlowDirection.LeftToRight)
        End Set
    End Property

    Private _AutoHideTabBar As Boolean = True
    Public Property AutoHideTabBar As Boolean
        Get
            Return _AutoHideTabBar
        End Get
        Set(value As Boolean)
            _AutoHideTabBar = value
            ShowTabBar()
        End Set
    End Property

    Private _HideTabBar As Boolean
    Public Property HideTabBar As Boolean
        Get
            Return _HideTabBar
        End Get
        Set(value As Boolean)
            _HideTabBar = value
            ShowTabBar()
        End Set
    End Property

    Private Sub ShowTabBar()
        ' With AutoHide on and one tab, the bar is hidden; HideTabBar hides it whatever the tab
        ' count.
        TabBar.Visible = Not HideTabBar AndAlso Not (AutoHideTabBar AndAlso Tabs.Count < 2)
    End Sub

    ''' <summary>Wraps a control, taken out of its parent, in a panel that it fills.</summary>
    Public Shared Function ConvertToPanel(c As Control) As Panel
        If c.Parent IsNot Nothing Then c.Parent.Controls.Remove(c)
        Dim p As New Panel
        p.Controls.Add(c)
        c.Dock = DockStyle.Fill
        Return p
    End Function

    Public Sub AddPanel(p As Panel, title As String)
        ' AutoSizeTabTitles is read only here, so changing it affects only tabs added later.
        Dim tab As New Button With {.Text = title, .AutoSize = AutoSizeTabTitles, .FlatStyle = FlatStyle.Flat, .ForeColor = Color.White}
        AddHandler tab.Click, Sub()
                                  ' A click cuts straight to the panel without recording Previous.
                                  CutTo(p)
                                  RaiseEvent TabTransition(title)
                              End Sub
        ' Adding the same panel twice throws here, after its tab button has already been made.
        Tabs.Add(p, tab)
        TabBar.Controls.Add(tab)
        AddUnselectablePanel(p)
        ' The first panel added is the one shown.
        If Current Is Nothing Then CutTo(p)
        ShowTabBar()
    End Sub

    ''' <summary>A panel without a tab: only TransitionTo or CutTo shows it.</summary>
    Public Sub AddUnselectablePanel(p As Panel)
        p.Dock = DockStyle.Fill
        p.Visible = False
        Content.Controls.Add(p)
    End Sub

    Public Sub CutTo(p As Panel)
        If Current IsNot Nothing Then Current.Visible = False
        Current = p
        p.Visible = True
        For Each t In Tabs
            ' Only the shown panel's tab is highlighted; showing an unselectable panel leaves
            ' every tab grey.
            t.Value.BackColor = If(t.Key Is p, Color.FromArgb(90, 90, 160), Color.FromArgb(48, 48, 48))
        Next
    End Sub

    Public Sub TransitionTo(p As Panel)
        ' Only one step is kept: a second TransitionTo overwrites it. UndoTransition goes through
        ' CutTo, so it does not update Previous, and undoing twice stays on the same panel.
        Previous = Current
        CutTo(p)
    End Sub

    Public Sub UndoTransition()
        If Previous IsNot Nothing Then CutTo(Previous)
    End Sub

    Public Sub RemovePanel(p As Panel)
        If Tabs.ContainsKey(p) Then
            TabBar.Controls.Remove(Tabs(p))
            Tabs.Remove(p)
        End If
        Content.Controls.Remove(p)
        ' Cleared so UndoTransition cannot bring back a removed panel.
        If Previous Is p Then Previous = Nothing
        If Current Is p Then
            Current = Nothing
            ' Falls back to the first tab; if only unselectable panels remain, none is shown.
            If Tabs.Count > 0 Then CutTo(Tabs.Keys.First)
        End If
        ShowTabBar()
    End Sub
End Class

''' <summary>
''' Holds only the direction values used by Docker.TransitionDirection.
''' </summary>
Public Class AnimatedPanel
    Public Enum Directions
        Left
        Right
    End Enum
End Class
