' Stand-in for the theme of the package DockPanelSuite.ThemeVS2015 (not served here): a plain theme.
' It takes the working parts of DockPanelSuite's own basic theme and adds a tab strip that draws
' each content of a pane as a tab with its TabText; a click on a tab activates that content.
' Under Mono the panel gets no focus messages and recomputes its ActiveDocument only when its
' layout resumes, so the tab strip has it do so whenever the pane's active content changes.
Imports System.Drawing.Drawing2D

Namespace WeifenLuo.WinFormsUI.Docking

    Public Class VS2015ISHTheme
        Inherits ThemeBase

        Public Sub New()
            Dim basic As ThemeBase = CType(Activator.CreateInstance(GetType(ThemeBase).Assembly.GetType("WeifenLuo.WinFormsUI.Docking.DefaultTheme"), True), ThemeBase)
            For Each factory As Reflection.PropertyInfo In GetType(DockPanelExtender).GetProperties()
                factory.SetValue(Extender, factory.GetValue(basic.Extender, Nothing), Nothing)
            Next
            Extender.DockPaneStripFactory = New TabStripFactory()
            Extender.AutoHideStripFactory = New AutoHideStripFactory()
        End Sub

        Private Class AutoHideStripFactory
            Implements DockPanelExtender.IAutoHideStripFactory

            Public Function CreateAutoHideStrip(panel As DockPanel) As AutoHideStripBase Implements DockPanelExtender.IAutoHideStripFactory.CreateAutoHideStrip
                Return New AutoHideStrip(panel)
            End Function
        End Class

        ''' <summary>
        ''' Shows no auto-hide tabs. It keeps no size, as Mono ignores the region that would
        ''' otherwise let the panel's contents show through it.
        ''' </summary>
        Private Class AutoHideStrip
            Inherits AutoHideStripBase

            Public Sub New(panel As DockPanel)
                MyBase.New(panel)
            End Sub

            Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As BoundsSpecified)
                MyBase.SetBoundsCore(x, y, 0, 0, specified)
            End Sub

            Protected Overrides Function GetTabBounds(tab As Tab) As Rectangle
                Return Rectangle.Empty
            End Function

            Protected Overrides Function HitTest(point As Point) As IDockContent
                Return Nothing
            End Function

            Protected Overrides Function MeasureHeight() As Integer
                Return 0
            End Function
        End Class

        Private Class TabStripFactory
            Implements DockPanelExtender.IDockPaneStripFactory

            Public Function CreateDockPaneStrip(pane As DockPane) As DockPaneStripBase Implements DockPanelExtender.IDockPaneStripFactory.CreateDockPaneStrip
                Return New TabStrip(pane)
            End Function
        End Class

        Private Class TabStrip
            Inherits DockPaneStripBase

            Public Sub New(pane As DockPane)
                MyBase.New(pane)
            End Sub

            Protected Overrides Function MeasureHeight() As Integer
                Return Font.Height + 8
            End Function

            Protected Overrides Sub EnsureTabVisible(content As IDockContent)
                Invalidate()
            End Sub

            Private m_Active As IDockContent

            Protected Overrides Sub OnRefreshChanges()
                If DockPane.ActiveContent IsNot m_Active Then
                    m_Active = DockPane.ActiveContent
                    DockPane.DockPanel.SuspendLayout(True)
                    DockPane.DockPanel.ResumeLayout(True, True)
                End If
                Invalidate()
            End Sub

            Protected Overrides Function GetTabBounds(tab As Tab) As Rectangle
                Dim x As Integer = 0
                For Each other As Tab In Tabs
                    Dim width As Integer = TextRenderer.MeasureText(other.Content.DockHandler.TabText, Font).Width + 16
                    If other Is tab Then Return New Rectangle(x, 0, width, Height)
                    x += width
                Next
                Return Rectangle.Empty
            End Function

            Protected Overrides Function HitTest(point As Point) As Integer
                For i As Integer = 0 To Tabs.Count - 1
                    If GetTabBounds(Tabs(i)).Contains(point) Then Return i
                Next
                Return -1
            End Function

            Public Overrides Function GetOutline(index As Integer) As GraphicsPath
                Dim path As New GraphicsPath()
                path.AddRectangle(RectangleToScreen(GetTabBounds(Tabs(index))))
                Return path
            End Function

            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                e.Graphics.Clear(SystemColors.Control)
                For Each tab As Tab In Tabs
                    Dim bounds As Rectangle = GetTabBounds(tab)
                    Dim active As Boolean = tab.Content Is DockPane.ActiveContent
                    e.Graphics.FillRectangle(If(active, SystemBrushes.Window, SystemBrushes.Control), bounds)
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1)
                    TextRenderer.DrawText(e.Graphics, tab.Content.DockHandler.TabText, Font, bounds, SystemColors.ControlText)
                Next
            End Sub
        End Class
    End Class

End Namespace
