' Stand-in for the DotNetBar items and their hosts: ButtonItem, LabelItem, CheckBoxItem, ButtonX
' (with a drop-down part for its sub items) and Bar (a strip of items plus child controls).
Imports System.ComponentModel

Namespace Global.DevComponents.DotNetBar
    ''' <summary>An item of a bar, a button's drop-down or a tab strip. It shows as a ToolStripItem.</summary>
    Public Class BaseItem
        Private mText As String
        Friend Tool As ToolStripItem
        Public Property Name As String
        Public Property GlobalItem As Boolean

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = value
                If Tool IsNot Nothing Then Tool.Text = value
            End Set
        End Property

        ''' <summary>Makes the on-screen item: a menu entry (inMenu) or a strip entry.</summary>
        Friend Overridable Function MakeTool(inMenu As Boolean) As ToolStripItem
            Tool = New ToolStripLabel(mText)
            Return Tool
        End Function
    End Class

    ''' <summary>Items of a host; AddRange / Add tell the host to rebuild what it shows.</summary>
    Public Class SubItemsCollection
        Inherits ObjectModel.Collection(Of BaseItem)
        Friend Changed As Action

        Public Sub AddRange(items As BaseItem())
            For Each it In items
                Add(it)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseItem)
            MyBase.InsertItem(index, item)
            If Changed IsNot Nothing Then Changed()
        End Sub
    End Class

    Public Class ButtonItem
        Inherits BaseItem
        Public Property Symbol As String
        Public Property Tooltip As String
        Public Property ItemAlignment As eItemAlignment
        Public Event Click As EventHandler

        Friend Overrides Function MakeTool(inMenu As Boolean) As ToolStripItem
            Tool = If(inMenu, New ToolStripMenuItem(Text), CType(New ToolStripButton(Text), ToolStripItem))
            Tool.ToolTipText = Tooltip
            AddHandler Tool.Click, Sub()
                                       TryCast(Tool.Owner, ItemStrip)?.CloseTip()
                                       RaiseEvent Click(Me, EventArgs.Empty)
                                   End Sub
            Return Tool
        End Function
    End Class

    Public Class LabelItem
        Inherits BaseItem
        Public Property FontBold As Boolean
        Public Property Symbol As String
        Public Property SymbolSize As Single
    End Class

    Public Class CheckBoxChangeEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>A checkable menu entry: a click toggles Checked; every change raises CheckedChanged.</summary>
    Public Class CheckBoxItem
        Inherits BaseItem
        Private mChecked As Boolean
        Public Event CheckedChanged(sender As Object, e As CheckBoxChangeEventArgs)

        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(value As Boolean)
                If value = mChecked Then Return
                mChecked = value
                Dim m = TryCast(Tool, ToolStripMenuItem)
                If m IsNot Nothing Then m.Checked = value
                RaiseEvent CheckedChanged(Me, New CheckBoxChangeEventArgs)
            End Set
        End Property

        Friend Overrides Function MakeTool(inMenu As Boolean) As ToolStripItem
            Dim m As New ToolStripMenuItem(Text) With {.Checked = mChecked}
            AddHandler m.Click, Sub() Checked = Not Checked
            Tool = m
            Return m
        End Function
    End Class

    ''' <summary>
    ''' A button. When it has SubItems, a strip at its right edge (with an arrow) opens them as a
    ''' drop-down menu, which is also its ContextMenuStrip (right click); a click elsewhere raises Click.
    ''' </summary>
    Public Class ButtonX
        Inherits Button
        Private Const ArrowW As Integer = 16
        Private mOnArrow As Boolean
        Public ReadOnly Property SubItems As New SubItemsCollection
        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle
        Public Property Symbol As String
        Public Property SymbolColor As Color
        Public Property SymbolSize As Single
        ''' <summary>Kept, not applied: the flat colour table decides the look.</summary>
        Public Shadows Property BackColor As Color

        Public Sub New()
            SubItems.Changed = AddressOf BuildMenu
        End Sub

        Private Sub BuildMenu()
            Dim m = If(ContextMenuStrip, New ContextMenuStrip)
            m.Items.Clear()
            For Each it In SubItems
                m.Items.Add(it.MakeTool(True))
            Next
            ContextMenuStrip = m
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            mOnArrow = SubItems.Count > 0 AndAlso e.Button = MouseButtons.Left AndAlso e.X >= Width - ArrowW
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            mOnArrow = False
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            If mOnArrow Then
                mOnArrow = False
                ContextMenuStrip.Show(Me, New Point(0, Height))
            Else
                MyBase.OnClick(e)
            End If
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If SubItems.Count > 0 Then
                Dim x = Width - ArrowW, y = Height \ 2
                e.Graphics.DrawLine(SystemPens.ControlDark, x, 4, x, Height - 5)
                e.Graphics.FillPolygon(SystemBrushes.ControlText, {New Point(x + 4, y - 2), New Point(x + 12, y - 2), New Point(x + 8, y + 2)})
            End If
            ' A button that shows only a symbol (an icon-font glyph) gets a plain mark instead.
            If String.IsNullOrEmpty(Text) AndAlso Not String.IsNullOrEmpty(Symbol) Then
                TextRenderer.DrawText(e.Graphics, "...", Font, ClientRectangle, ForeColor)
            End If
        End Sub
    End Class

    ''' <summary>A tool strip whose item tooltip closes on a click as on leaving: Mono keeps it up through the click and the dialog it opens.</summary>
    Friend Class ItemStrip
        Inherits ToolStrip

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
        End Sub

        Friend Sub CloseTip()
            OnMouseLeave(EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A bar: its Items show in a tool strip behind the child controls the designer adds.</summary>
    Public Class Bar
        Inherits Control
        Implements ISupportInitialize
        Private ReadOnly mStrip As New ItemStrip With {.Dock = DockStyle.Fill, .GripStyle = ToolStripGripStyle.Hidden, .CanOverflow = False}
        Private ReadOnly mFar As New ItemStrip With {.Dock = DockStyle.Right, .GripStyle = ToolStripGripStyle.Hidden, .CanOverflow = False,
            .AutoSize = False, .LayoutStyle = ToolStripLayoutStyle.HorizontalStackWithOverflow}
        Public ReadOnly Property Items As New SubItemsCollection
        Public Property AntiAlias As Boolean
        Public Property DockSide As eDockSide
        Public Property IsMaximized As Boolean
        Public Property Stretch As Boolean
        Public Property Style As eDotNetBarStyle

        Public Sub New()
            Controls.Add(mStrip)
            Controls.Add(mFar)
            Items.Changed = Sub() If IsHandleCreated Then BuildStrip()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            BuildStrip()
        End Sub

        ''' <summary>Fills the strips; done once the bar is on screen, when its items are set up.</summary>
        Private Sub BuildStrip()
            ' Far-aligned items go to a second strip docked at the right edge.
            mStrip.Items.Clear()
            mFar.Items.Clear()
            For Each it In Items
                Dim t = it.MakeTool(False)
                Dim li = TryCast(it, LabelItem)
                If li IsNot Nothing AndAlso li.FontBold Then t.Font = New Font(Font, FontStyle.Bold)
                Dim bi = TryCast(it, ButtonItem)
                If bi IsNot Nothing AndAlso bi.ItemAlignment = eItemAlignment.Far Then mFar.Items.Add(t) Else mStrip.Items.Add(t)
            Next
            mFar.Width = mFar.GetPreferredSize(Size.Empty).Width
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            mStrip.Font = Font
            mFar.Font = Font
            If IsHandleCreated Then BuildStrip()
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' Behind the child controls; the right strip is docked before the filling one.
            mStrip.SendToBack()
            mFar.SendToBack()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
