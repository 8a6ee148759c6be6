' Stand-in for the DotNetBar SuperGrid: PrimaryGrid holds columns and rows of cells; the control
' shows them in a read-only DataGridView (virtual mode), refreshed after each change.
Namespace Global.DevComponents.DotNetBar.SuperGrid.Style
    ''' <summary>
    ''' Mirrors PrimaryGrid's columns and rows into a read-only, virtual-mode DataGridView. Changes
    ''' to a column, header, row list or panel setting reach SuperGridControl.Changed, which queues
    ''' one Sync with BeginInvoke and skips further calls until it runs; before the handle exists,
    ''' OnHandleCreated syncs instead. Sync matches the view's columns, copies header, width,
    ''' visibility and alignment, then sets RowCount, and ValueNeeded reads cell values on demand.
    ''' Setting a cell's Value or editing a row's Cells list triggers no refresh.
    ''' </summary>
    Public Enum Alignment : NotSet : MiddleLeft : MiddleCenter : End Enum
End Namespace

Namespace Global.DevComponents.DotNetBar.SuperGrid
    Public Enum SelectionGranularity : Cell : Row : End Enum
    Public Enum MouseEditMode : DoubleClick : SingleClick : End Enum

    ''' <summary>Columns or rows of a grid; every change tells the grid to refresh its view.</summary>
    Public Class GridItemsCollection(Of T)
        Inherits ObjectModel.Collection(Of T)
        Friend Changed As Action(Of Object)

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Changed?.Invoke(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Changed?.Invoke(Nothing)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed?.Invoke(Nothing)
        End Sub
    End Class

    Public Class GridCell
        Public Property Value As Object

        Public Sub New(value As Object)
            Me.Value = value
        End Sub
    End Class

    Public Class GridRow
        Public ReadOnly Property Cells As New List(Of GridCell)
    End Class

    Public Class CellVisualStyle
        Friend Owner As GridColumn
        Private mAlignment As Style.Alignment

        Public Property Alignment As Style.Alignment
            Get
                Return mAlignment
            End Get
            Set(value As Style.Alignment)
                mAlignment = value
                Owner?.Touch()
            End Set
        End Property
    End Class

    Public Class CellVisualStyles
        Public ReadOnly Property [Default] As New CellVisualStyle
    End Class

    Public Class GridColumn
        Friend Panel As GridPanel
        Private mHeader As String, mWidth As Integer = 100, mVisible As Boolean = True
        Public ReadOnly Property Name As String
        Public ReadOnly Property CellStyles As New CellVisualStyles

        Public Sub New(name As String)
            Me.Name = name
            CellStyles.Default.Owner = Me
        End Sub

        ''' <summary>The header's text; the column's name when not set.</summary>
        Public Property HeaderText As String
            Get
                Return If(mHeader, Name)
            End Get
            Set(value As String)
                mHeader = value
                Touch()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = value
                Touch()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Touch()
            End Set
        End Property

        Friend Sub Touch()
            Panel?.Changed()
        End Sub
    End Class

    Public Class GridColumnHeader
        Friend Panel As GridPanel
        Private mHeight As Integer = 22

        Public Property RowHeight As Integer
            Get
                Return mHeight
            End Get
            Set(value As Integer)
                mHeight = value
                Panel?.Changed()
            End Set
        End Property
    End Class

    Public Class GridPanel
        Friend Owner As SuperGridControl
        Private mRowHeaderWidth As Integer = 20, mGranularity As SelectionGranularity
        Public ReadOnly Property Columns As New GridItemsCollection(Of GridColumn)
        Public ReadOnly Property Rows As New GridItemsCollection(Of GridRow)
        Public ReadOnly Property ColumnHeader As New GridColumnHeader
        ''' <summary>
        ''' Stored only: the view is read-only, so no click starts editing here, unlike SuperGrid,
        ''' where this picks the click that begins a cell edit.
        ''' </summary>
        Public Property MouseEditMode As MouseEditMode

        Public Sub New()
            ColumnHeader.Panel = Me
            Columns.Changed = Sub(c)
                                  If c IsNot Nothing Then DirectCast(c, GridColumn).Panel = Me
                                  Changed()
                              End Sub
            Rows.Changed = Sub(r) Changed()
        End Sub

        Public Property RowHeaderWidth As Integer
            Get
                Return mRowHeaderWidth
            End Get
            Set(value As Integer)
                mRowHeaderWidth = value
                Changed()
            End Set
        End Property

        Public Property SelectionGranularity As SelectionGranularity
            Get
                Return mGranularity
            End Get
            Set(value As SelectionGranularity)
                mGranularity = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            Owner?.Changed()
        End Sub
    End Class

    Public Class FilterColorSettings
        Public Property SysFunction As Color
    End Class

    ''' <summary>The grid control; the view catches up with PrimaryGrid once the message loop runs.</summary>
    Public Class SuperGridControl
        Inherits Control
        Private ReadOnly mView As New DataGridView With {.Dock = DockStyle.Fill, .VirtualMode = True, .ReadOnly = True,
            .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False,
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing,
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing}
        Private mPending As Boolean
        Public ReadOnly Property PrimaryGrid As New GridPanel
        Public ReadOnly Property FilterExprColors As New FilterColorSettings
        Public Property LicenseKey As String

        Public Sub New()
            PrimaryGrid.Owner = Me
            Controls.Add(mView)
            AddHandler mView.CellValueNeeded, AddressOf ValueNeeded
        End Sub

        Friend Sub Changed()
            If mPending OrElse Not IsHandleCreated Then Return
            mPending = True
            BeginInvoke(New MethodInvoker(AddressOf Sync))
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            Sync()
        End Sub

        Private Sub Sync()
            mPending = False
            Dim g = PrimaryGrid, cols = mView.Columns
            mView.RowCount = 0
            While cols.Count > g.Columns.Count
                cols.RemoveAt(cols.Count - 1)
            End While
            While cols.Count < g.Columns.Count
                cols.Add(New DataGridViewTextBoxColumn With {.SortMode = DataGridViewColumnSortMode.NotSortable})
            End While
            For i = 0 To g.Columns.Count - 1
                Dim c = g.Columns(i)
                cols(i).HeaderText = c.HeaderText
                cols(i).Width = Math.Max(c.Width, 2)
                cols(i).Visible = c.Visible
                cols(i).DefaultCellStyle.Alignment = CType([Enum].Parse(GetType(DataGridViewContentAlignment), c.CellStyles.Default.Alignment.ToString()), DataGridViewContentAlignment)
            Next
            mView.ColumnHeadersHeight = Math.Max(g.ColumnHeader.RowHeight, 4)
            mView.RowHeadersWidth = Math.Max(g.RowHeaderWidth, 4)
            mView.SelectionMode = If(g.SelectionGranularity = SelectionGranularity.Row, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            If cols.Count > 0 Then mView.RowCount = g.Rows.Count
            mView.Invalidate()
        End Sub

        Private Sub ValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
            Dim rows = PrimaryGrid.Rows
            If e.RowIndex < rows.Count AndAlso e.ColumnIndex < rows(e.RowIndex).Cells.Count Then e.Value = rows(e.RowIndex).Cells(e.ColumnIndex).Value
        End Sub
    End Class
End Namespace
