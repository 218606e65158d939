Imports System.Drawing.Drawing2D
Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
''' The docking theme of the main window (DockPanelSuite 3 needs one with every factory set): plain
''' tabs for the open screens and a caption over the menu tree in the colours of the skin given,
''' and no drag-and-drop docking (the program turns end-user docking off, so the drag indicators
''' are never asked for).
''' </summary>
Public Class DockTheme
    Inherits ThemeBase

    ''' <summary>
    ''' The docking library builds every strip, caption, splitter, window and indicator through
    ''' these Extender factories, so each slot gets one here. The skin is kept on the theme, and
    ''' Strip and Caption read it back through DockPane.DockPanel.Theme.Skin each time they paint.
    ''' </summary>
    Public Sub New(ByVal skin As DockPanelSkin)
        Me.Skin = skin
        Extender.DockPaneStripFactory = New StripFactory()
        Extender.DockPaneCaptionFactory = New CaptionFactory()
        Extender.AutoHideStripFactory = New AutoHideStripFactory()
        Extender.AutoHideWindowFactory = New AutoHideWindowFactory()
        Extender.DockWindowFactory = New DockWindowFactory()
        Extender.DockPaneSplitterControlFactory = New PaneSplitterFactory()
        Extender.WindowSplitterControlFactory = New WindowSplitterFactory()
        Extender.DockOutlineFactory = New OutlineFactory()
        Extender.DockIndicatorFactory = New IndicatorFactory()
        Extender.PaneIndicatorFactory = New IndicatorFactory()
        Extender.PanelIndicatorFactory = New IndicatorFactory()
    End Sub

    ''' <summary>Tabs side by side, the active one white; a single tool window shows no strip.</summary>
    Private Class Strip
        Inherits DockPaneStripBase

        Public Sub New(ByVal pane As DockPane)
            MyBase.New(pane)
            ' OnPaint redraws the whole strip from the cleared background. Double buffering stops
            ' it flickering, and ResizeRedraw repaints it when the pane width changes.
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>
        ''' Tab positions are not stored but worked out again on each call by adding up the measured
        ''' widths of the tabs before this one, each being its text width plus 16. For example,
        ''' texts of 40 and 60 pixels give tabs 56 and 76 wide, so tab 1 starts at x = 2 + 56 = 58.
        ''' An index of -1 skips the loop and returns an empty rectangle. Tabs past the strip's
        ''' width are simply clipped.
        ''' </summary>
        Private Function TabRect(ByVal index As Integer) As Rectangle
            Dim x As Integer = 2
            For i As Integer = 0 To index
                Dim w As Integer = TextRenderer.MeasureText(Tabs(i).Content.DockHandler.TabText, Font).Width + 16
                If i = index Then Return New Rectangle(x, 2, w, Height - 2)
                x += w
            Next
            Return Rectangle.Empty
        End Function

        Protected Overrides Function MeasureHeight() As Integer
            ' Returning 0 hides the strip for a tool window holding one tab or none. Every other
            ' pane gets the font height plus 8, which leaves room for the 2-pixel top offset
            ' TabRect uses.
            If Appearance = DockPane.AppearanceStyle.ToolWindow AndAlso Tabs.Count <= 1 Then Return 0
            Return Font.Height + 8
        End Function

        ''' <summary>
        ''' Returns -1 when no tab holds the point. Each TabRect call measures the earlier tabs
        ''' again, so the work grows with the square of the tab count.
        ''' </summary>
        Protected Overrides Function HitTest(ByVal point As Point) As Integer
            For i As Integer = 0 To Tabs.Count - 1
                If TabRect(i).Contains(point) Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Function GetTabBounds(ByVal tab As Tab) As Rectangle
            ' A tab not in this pane gives IndexOf -1, and TabRect turns that into an empty
            ' rectangle.
            Return TabRect(Tabs.IndexOf(tab))
        End Function

        Public Overrides Function GetOutline(ByVal index As Integer) As GraphicsPath
            Dim path As New GraphicsPath()
            ' The outline is wanted in screen coordinates, so the tab rectangle is converted from
            ' the strip's client coordinates.
            path.AddRectangle(RectangleToScreen(TabRect(index)))
            Return path
        End Function

        Protected Overrides Sub EnsureTabVisible(ByVal content As IDockContent)
            ' The strip never scrolls, so there is nothing to bring into view. A repaint is enough
            ' to show the new active tab.
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim skin As DockPaneStripSkin = DockPane.DockPanel.Theme.Skin.DockPaneStripSkin
            ' Document panes and tool-window panes take their colours from different gradients of
            ' the skin. Only the start colours and text colours are used, so tabs are painted
            ' flat, not as gradients.
            Dim grad As DockPaneStripGradient = If(Appearance = DockPane.AppearanceStyle.Document, skin.DocumentGradient, skin.ToolWindowGradient)
            e.Graphics.Clear(grad.DockStripGradient.StartColor)
            For i As Integer = 0 To Tabs.Count - 1
                Dim r As Rectangle = TabRect(i)
                ' The active tab is the one whose content is the pane's ActiveContent. Every other
                ' tab uses the inactive colours.
                Dim tabGrad As TabGradient = If(Tabs(i).Content Is DockPane.ActiveContent, grad.ActiveTabGradient, grad.InactiveTabGradient)
                Using b As New SolidBrush(tabGrad.StartColor)
                    e.Graphics.FillRectangle(b, r)
                End Using
                ' Width and height are reduced by 1 so the right and bottom edges of the border
                ' fall inside the tab rather than on the next tab.
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                TextRenderer.DrawText(e.Graphics, Tabs(i).Content.DockHandler.TabText, Font, r, tabGrad.TextColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
            Next
        End Sub
    End Class

    ''' <summary>The pane's caption text in the skin's caption colours.</summary>
    Private Class Caption
        Inherits DockPaneCaptionBase

        Public Sub New(ByVal pane As DockPane)
            MyBase.New(pane)
        End Sub

        Protected Overrides Function MeasureHeight() As Integer
            ' The caption is always the font height plus 6, whatever the pane's state.
            Return Font.Height + 6
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' A LinearGradientBrush cannot be built from an empty rectangle, so a caption with no
            ' width or height paints nothing.
            If ClientRectangle.Width = 0 OrElse ClientRectangle.Height = 0 Then Exit Sub
            Dim skin As DockPaneStripToolWindowGradient = DockPane.DockPanel.Theme.Skin.DockPaneStripSkin.ToolWindowGradient
            ' IsActivated picks the active or inactive caption gradient. Unlike the strip, the
            ' caption uses the full gradient, with its end colour and direction.
            Dim grad As TabGradient = If(DockPane.IsActivated, skin.ActiveCaptionGradient, skin.InactiveCaptionGradient)
            Using b As New LinearGradientBrush(ClientRectangle, grad.StartColor, grad.EndColor, grad.LinearGradientMode)
                e.Graphics.FillRectangle(b, ClientRectangle)
            End Using
            TextRenderer.DrawText(e.Graphics, DockPane.CaptionText, Font, ClientRectangle, grad.TextColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
        End Sub
    End Class

    ''' <summary>The program hides no window automatically: the strip stays empty.</summary>
    Private Class AutoHideStrip
        Inherits AutoHideStripBase

        Public Sub New(ByVal panel As DockPanel)
            MyBase.New(panel)
        End Sub

        Protected Overrides Function MeasureHeight() As Integer
            ' The height is still measured even though nothing is drawn, because the strip is
            ' sized from this value whenever it is shown.
            Return Font.Height + 6
        End Function

        Protected Overrides Function HitTest(ByVal point As Point) As IDockContent
            ' No auto-hide tab is ever hit, and none has bounds.
            Return Nothing
        End Function

        Protected Overrides Function GetTabBounds(ByVal tab As Tab) As Rectangle
            Return Rectangle.Empty
        End Function

        ''' <summary>The strip lies over the whole panel: hidden while no window is hidden automatically.</summary>
        Protected Overrides Sub OnRefreshChanges()
            ' The sum counts panes on all four sides, so a single auto-hidden pane anywhere makes
            ' the strip visible.
            Visible = PanesTop.Count + PanesBottom.Count + PanesLeft.Count + PanesRight.Count > 0
        End Sub
    End Class

    Private Class Outline
        Inherits DockOutlineBase

        ''' <summary>
        ''' Both handlers are empty, so no drag outline is ever drawn.
        ''' </summary>
        Protected Overrides Sub OnShow()
        End Sub

        Protected Overrides Sub OnClose()
        End Sub
    End Class

    Private Class StripFactory
        Implements DockPanelExtender.IDockPaneStripFactory
        Public Function CreateDockPaneStrip(ByVal pane As DockPane) As DockPaneStripBase Implements DockPanelExtender.IDockPaneStripFactory.CreateDockPaneStrip
            Return New Strip(pane)
        End Function
    End Class

    Private Class CaptionFactory
        Implements DockPanelExtender.IDockPaneCaptionFactory
        Public Function CreateDockPaneCaption(ByVal pane As DockPane) As DockPaneCaptionBase Implements DockPanelExtender.IDockPaneCaptionFactory.CreateDockPaneCaption
            Return New Caption(pane)
        End Function
    End Class

    Private Class AutoHideStripFactory
        Implements DockPanelExtender.IAutoHideStripFactory
        Public Function CreateAutoHideStrip(ByVal panel As DockPanel) As AutoHideStripBase Implements DockPanelExtender.IAutoHideStripFactory.CreateAutoHideStrip
            Return New AutoHideStrip(panel)
        End Function
    End Class

    Private Class AutoHideWindowFactory
        Implements DockPanelExtender.IAutoHideWindowFactory
        Public Function CreateAutoHideWindow(ByVal panel As DockPanel) As DockPanel.AutoHideWindowControl Implements DockPanelExtender.IAutoHideWindowFactory.CreateAutoHideWindow
            ' The library's own auto-hide window is used as it is.
            Return New DockPanel.AutoHideWindowControl(panel)
        End Function
    End Class

    Private Class DockWindowFactory
        Implements DockPanelExtender.IDockWindowFactory
        Public Function CreateDockWindow(ByVal panel As DockPanel, ByVal state As DockState) As DockWindow Implements DockPanelExtender.IDockWindowFactory.CreateDockWindow
            ' The dock windows are plain DockWindow instances with the library's default
            ' behaviour.
            Return New Window(panel, state)
        End Function
    End Class

    Private Class Window
        Inherits DockWindow
        Public Sub New(ByVal panel As DockPanel, ByVal state As DockState)
            MyBase.New(panel, state)
        End Sub
    End Class

    Private Class PaneSplitterFactory
        Implements DockPanelExtender.IDockPaneSplitterControlFactory
        Public Function CreateSplitterControl(ByVal pane As DockPane) As DockPane.SplitterControlBase Implements DockPanelExtender.IDockPaneSplitterControlFactory.CreateSplitterControl
            ' The pane splitters are plain library splitters with no drawing of their own.
            Return New PaneSplitter(pane)
        End Function
    End Class

    Private Class PaneSplitter
        Inherits DockPane.SplitterControlBase
        Public Sub New(ByVal pane As DockPane)
            MyBase.New(pane)
        End Sub
    End Class

    ''' <summary>A splitter the size the theme measures; dragging it resizes the docked windows.</summary>
    Private Class WindowSplitter
        Inherits SplitterBase
        ''' <summary>
        ''' The dock window or pane that owns this splitter. It supplies both the theme measures and
        ''' the drag start.
        ''' </summary>
        Private ReadOnly host As ISplitterHost

        Public Sub New(ByVal host As ISplitterHost)
            Me.host = host
        End Sub

        Protected Overrides ReadOnly Property SplitterSize As Integer
            Get
                ' The size is read from the theme on every call, so a change to the theme's
                ' Measures takes effect the next time layout runs.
                Return host.DockPanel.Theme.Measures.SplitterSize
            End Get
        End Property

        Protected Overrides Sub StartDrag()
            ' The splitter's Bounds are relative to its host, so the host converts them to screen
            ' coordinates before handing them to the panel's drag.
            host.DockPanel.BeginDrag(host, CType(host, Control).RectangleToScreen(Bounds))
        End Sub
    End Class

    Private Class WindowSplitterFactory
        Implements DockPanelExtender.IWindowSplitterControlFactory
        Public Function CreateSplitterControl(ByVal host As ISplitterHost) As SplitterBase Implements DockPanelExtender.IWindowSplitterControlFactory.CreateSplitterControl
            Return New WindowSplitter(host)
        End Function
    End Class

    Private Class OutlineFactory
        Implements DockPanelExtender.IDockOutlineFactory
        Public Function CreateDockOutline() As DockOutlineBase Implements DockPanelExtender.IDockOutlineFactory.CreateDockOutline
            Return New Outline()
        End Function
    End Class

    ''' <summary>Drag indicators: only asked for while a window is dragged to dock, which is off.</summary>
    Private Class IndicatorFactory
        Implements DockPanelExtender.IDockIndicatorFactory, DockPanelExtender.IPaneIndicatorFactory, DockPanelExtender.IPanelIndicatorFactory
        Public Function CreateDockIndicator(ByVal handler As DockPanel.DockDragHandler) As DockPanel.DockDragHandler.DockIndicator Implements DockPanelExtender.IDockIndicatorFactory.CreateDockIndicator
            ' The drag indicator is the library's own. The pane and panel indicators below are
            ' Nothing, so they exist only to fill the factory slots.
            Return New DockPanel.DockDragHandler.DockIndicator(handler)
        End Function
        Public Function CreatePaneIndicator(ByVal theme As ThemeBase) As DockPanel.IPaneIndicator Implements DockPanelExtender.IPaneIndicatorFactory.CreatePaneIndicator
            Return Nothing
        End Function
        Public Function CreatePanelIndicator(ByVal style As DockStyle, ByVal theme As ThemeBase) As DockPanel.IPanelIndicator Implements DockPanelExtender.IPanelIndicatorFactory.CreatePanelIndicator
            Return Nothing
        End Function
    End Class
End Class
