' Stand-in for the DotNetBar tab control: SuperTabControl draws a strip of its Tabs (in the order
' of Tabs) above the panel of the selected tab; a click on a tab selects it.
Imports System.ComponentModel

Namespace Global.DevComponents.DotNetBar
    Public Class SuperTabStripSelectedTabChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class SuperTabItem
        Inherits BaseItem
        ''' <summary>The panel shown while this tab is selected.</summary>
        Public Property AttachedControl As Control
    End Class

    Public Class SuperTabControlPanel
        Inherits Panel
        Public Property TabItem As SuperTabItem
    End Class

    ''' <summary>The strip's menu and close boxes (kept, not shown).</summary>
    Public Class SuperTabControlBox
        Inherits BaseItem
        Public ReadOnly Property MenuBox As New BaseItem
        Public ReadOnly Property CloseBox As New BaseItem
        Public ReadOnly Property SubItems As New SubItemsCollection
    End Class

    ''' <summary>
    ''' Tabs over panels. SelectedTabIndex selects a tab; a change of it (by code or by a click)
    ''' raises SelectedTabChanged, except while the designer initialises the control.
    ''' </summary>
    Public Class SuperTabControl
        Inherits Control
        Implements ISupportInitialize
        Private Const StripH As Integer = 22
        Private mSel As Integer, mInit As Boolean
        Public ReadOnly Property Tabs As New SubItemsCollection
        Public ReadOnly Property ControlBox As New SuperTabControlBox
        Public Property ReorderTabsEnabled As Boolean
        Public Property SelectedTabFont As Font
        Public Property TabFont As Font
        Public Property TabStyle As eSuperTabStyle
        Public Property TabVerticalSpacing As Integer
        Public Event SelectedTabChanged As EventHandler(Of SuperTabStripSelectedTabChangedEventArgs)

        Public Sub New()
            ResizeRedraw = True
            Tabs.Changed = AddressOf ShowSelected
        End Sub

        ''' <summary>The area below the tab strip, where the panels dock.</summary>
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(0, StripH, Width, Math.Max(0, Height - StripH))
            End Get
        End Property

        Public Property SelectedTabIndex As Integer
            Get
                Return mSel
            End Get
            Set(value As Integer)
                If value = mSel OrElse value < 0 OrElse (Tabs.Count > 0 AndAlso value >= Tabs.Count) Then Return
                mSel = value
                ShowSelected()
                If Not mInit Then RaiseEvent SelectedTabChanged(Me, New SuperTabStripSelectedTabChangedEventArgs)
            End Set
        End Property

        Private Sub ShowSelected()
            For i = 0 To Tabs.Count - 1
                Dim c = TryCast(Tabs(i), SuperTabItem)?.AttachedControl
                If c IsNot Nothing Then c.Visible = (i = mSel)
            Next
            Invalidate()
        End Sub

        Private Function TabRect(i As Integer) As Rectangle
            Dim x = 2, w = 0
            For j = 0 To i
                x += w
                w = TextRenderer.MeasureText(Tabs(j).Text, If(SelectedTabFont, Font)).Width + 18
            Next
            Return New Rectangle(x, 2, w, StripH - 3)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.DrawLine(SystemPens.ControlDark, 0, StripH - 1, Width, StripH - 1)
            For i = 0 To Tabs.Count - 1
                Dim r = TabRect(i), sel = (i = mSel)
                g.FillRectangle(If(sel, SystemBrushes.Window, SystemBrushes.ControlLight), r.X, r.Y, r.Width, r.Height + If(sel, 1, 0))
                g.DrawRectangle(SystemPens.ControlDark, r)
                If sel Then g.DrawLine(SystemPens.Window, r.X + 1, r.Bottom, r.Right - 1, r.Bottom)
                TextRenderer.DrawText(g, Tabs(i).Text, If(If(sel, SelectedTabFont, TabFont), Font), r, ForeColor,
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            For i = 0 To Tabs.Count - 1
                If TabRect(i).Contains(e.Location) Then SelectedTabIndex = i
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            ShowSelected()
        End Sub
    End Class
End Namespace
