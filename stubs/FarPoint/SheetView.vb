' Stand-in for the FarPoint Spread grid: the sheet model (cells, columns, headers, sorting, selection) and the designer's setting types.
Imports System.ComponentModel

Namespace Global.FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum
End Namespace

Namespace Global.FarPoint.Win.Spread.CellType
    ' Common base of the cell types a column can carry.
    Public MustInherit Class BaseCellType
    End Class

    ' Cells shown as check boxes; the value is True/False and a click toggles it.
    Public Class CheckBoxCellType
        Inherits BaseCellType
    End Class

    Public Class TextCellType
        Inherits BaseCellType
        Public Property Multiline As Boolean
        Public Property WordWrap As Boolean
    End Class
End Namespace

Namespace Global.FarPoint.Excel
    <Flags> Public Enum ExcelSaveFlags
        SaveCustomColumnHeaders = 1
        SaveAsFiltered = 2
    End Enum
End Namespace

Namespace Global.FarPoint.Win.Spread
    Public Enum CellHorizontalAlignment
        [Default]
        Left
        Center
    End Enum

    Public Enum CellVerticalAlignment
        [Default]
        Top
        Center
    End Enum

    Public Enum NonEmptyItemFlag
        Data
    End Enum

    ' Style settings the designer writes; they do not change the drawing.
    Public Class StyleInfo
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Locked As Boolean
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property Parent As String
    End Class

    Public Class FlatScrollBarRenderer
        Public Property ArrowColor As Color
        Public Property BackColor As Color
        Public Property BorderActiveColor As Color
        Public Property TrackBarBackColor As Color
    End Class

    Public Class FpScrollBarButtonCollection
        Public Sub New(buttons As String)
        End Sub
    End Class

    ' Scroll bar settings of the designer (the grid draws standard scroll bars).
    Public Class ScrollBarInfo
        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Name As String
        Public Property Renderer As FlatScrollBarRenderer
    End Class

    Friend Class CellData
        Public Value As Object, Tag As Object, ForeColor As Color
    End Class

    ' One cell, or a rectangular range of cells: reads come from the first cell, writes go to every cell of the range.
    Public Class Cell
        Private ReadOnly cc As CellCollection, r1, c1, r2, c2 As Integer

        Friend Sub New(cells As CellCollection, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            cc = cells : r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2
        End Sub

        Private Sub SetAll(action As Action(Of CellData))
            For r = r1 To r2
                For c = c1 To c2
                    action(cc.Data(r, c, True))
                Next
            Next
            cc.Sheet.Touch()
        End Sub

        Private Function D() As CellData
            Return If(cc.Data(r1, c1, False), New CellData)
        End Function

        Public Property Value As Object
            Get
                Return D().Value
            End Get
            Set(v As Object)
                SetAll(Sub(d) d.Value = v)
            End Set
        End Property

        Public Property Tag As Object
            Get
                Return D().Tag
            End Get
            Set(v As Object)
                SetAll(Sub(d) d.Tag = v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return D().ForeColor
            End Get
            Set(v As Color)
                SetAll(Sub(d) d.ForeColor = v)
            End Set
        End Property

        Public Property TabStop As Boolean
    End Class

    ' The cells of a sheet's data area or of its column header.
    Public Class CellCollection
        Friend ReadOnly Sheet As SheetView, Rows As List(Of Dictionary(Of Integer, CellData))

        Friend Sub New(sheet As SheetView, rows As List(Of Dictionary(Of Integer, CellData)))
            Me.Sheet = sheet : Me.Rows = rows
        End Sub

        ' The stored cell; outside the rows a detached cell (writes there are lost).
        Friend Function Data(r As Integer, c As Integer, create As Boolean) As CellData
            If r < 0 OrElse r >= Rows.Count OrElse c < 0 Then Return If(create, New CellData, Nothing)
            Dim d As CellData = Nothing
            If Not Rows(r).TryGetValue(c, d) AndAlso create Then
                d = New CellData
                Rows(r)(c) = d
            End If
            Return d
        End Function

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(Me, row, column, row, column)
            End Get
        End Property

        Default Public ReadOnly Property Item(row As Integer, column As Integer, row2 As Integer, column2 As Integer) As Cell
            Get
                Return New Cell(Me, row, column, row2, column2)
            End Get
        End Property

        Public Function [Get](row As Integer, column As Integer) As Cell
            Return Item(row, column)
        End Function
    End Class

    Public Class Column
        Private ReadOnly owner As ColumnCollection
        Private w As Single = 60, vis As Boolean = True

        Friend Sub New(owner As ColumnCollection)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return owner.List.IndexOf(Me)
            End Get
        End Property

        ' The column's header text (the column header's cell in this column).
        Public Property Label As String
            Get
                Return If(owner.Sheet Is Nothing, "", owner.Sheet.ColumnHeader.Cells(0, Index).Value & "")
            End Get
            Set(v As String)
                If owner.Sheet IsNot Nothing Then owner.Sheet.ColumnHeader.Cells(0, Index).Value = v
            End Set
        End Property

        Public Property Width As Single
            Get
                Return w
            End Get
            Set(v As Single)
                w = v : owner.Sheet?.Touch()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return vis
            End Get
            Set(v As Boolean)
                vis = v : owner.Sheet?.Touch()
            End Set
        End Property

        Public Property Tag As Object
        Public Property Locked As Boolean
        Public Property Resizable As Boolean = True
        Public Property CellType As CellType.BaseCellType
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
    End Class

    Public Class ColumnCollection
        Friend ReadOnly Sheet As SheetView, List As New List(Of Column)
        Private ReadOnly def As Column

        Friend Sub New(sheet As SheetView)
            Me.Sheet = sheet
            def = New Column(Me)
        End Sub

        Friend Sub SetCount(n As Integer)
            While List.Count < n : List.Add(New Column(Me)) : End While
            If List.Count > n Then List.RemoveRange(n, List.Count - n)
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return List(index)
            End Get
        End Property

        ' The column whose Tag is the name, else the first whose Label is; Nothing when none.
        Default Public ReadOnly Property Item(name As String) As Column
            Get
                Return If(List.FirstOrDefault(Function(c) c.Tag IsNot Nothing AndAlso c.Tag.ToString() = name),
                          List.FirstOrDefault(Function(c) c.Label = name))
            End Get
        End Property

        Public Function [Get](index As Integer) As Column
            Return List(index)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ' Settings for columns not set one by one (the designer sets Resizable).
        Public ReadOnly Property [Default] As Column
            Get
                Return def
            End Get
        End Property
    End Class

    ' A header or footer area of a sheet (column header, row header, footer, filter bar).
    Public Class SheetHeader
        Friend ReadOnly Rows As New List(Of Dictionary(Of Integer, CellData)) From {New Dictionary(Of Integer, CellData)}
        Public ReadOnly Property Cells As CellCollection
        Public ReadOnly Property Columns As ColumnCollection
        Public ReadOnly Property DefaultStyle As New StyleInfo

        Friend Sub New(sheet As SheetView)
            Cells = New CellCollection(sheet, Rows)
            Columns = New ColumnCollection(Nothing)
        End Sub
    End Class

    Public Class SheetView
        Implements ISupportInitialize

        Friend ReadOnly Data As New List(Of Dictionary(Of Integer, CellData))
        Friend ReadOnly Selected As New SortedSet(Of Integer)
        Friend Owner As FpSpread
        Private top, activeRow As Integer

        Public Sub New()
            Reset()
        End Sub

        Public Property Cells As CellCollection
        Public Property Columns As ColumnCollection
        Public Property ColumnHeader As SheetHeader
        Public Property RowHeader As SheetHeader
        Public Property ColumnFooter As SheetHeader
        Public Property FilterBar As SheetHeader
        Public Property DefaultStyle As StyleInfo
        Public Property ColumnFooterSheetCornerStyle As StyleInfo
        Public Property FilterBarHeaderStyle As StyleInfo
        Public Property SheetCornerStyle As StyleInfo
        Public Property SheetName As String
        Public Property ReferenceStyle As Model.ReferenceStyle
        ''' <summary>
        ''' Protect is only stored here and starts False. In Spread it starts True, and it is what
        ''' makes Locked cells read-only.
        ''' </summary>
        Public Property Protect As Boolean
        Public Property PrintInfo As PrintInfo
        ' The active row; a change repaints the grid.
        Public Property ActiveRowIndex As Integer
            Get
                Return activeRow
            End Get
            Set(v As Integer)
                activeRow = v
                Touch()
            End Set
        End Property
        Public Property ActiveColumnIndex As Integer
        ' The column of the last SortRows, -1 when unsorted.
        Public Property SortColumn As Integer = -1
        Public Property SortAscending As Boolean = True

        ' Empties the sheet and puts every setting back to its start value.
        Public Sub Reset()
            Data.Clear() : Selected.Clear()
            Cells = New CellCollection(Me, Data)
            Columns = New ColumnCollection(Me)
            ColumnHeader = New SheetHeader(Me) : RowHeader = New SheetHeader(Me)
            ColumnFooter = New SheetHeader(Me) : FilterBar = New SheetHeader(Me)
            DefaultStyle = New StyleInfo : ColumnFooterSheetCornerStyle = New StyleInfo
            FilterBarHeaderStyle = New StyleInfo : SheetCornerStyle = New StyleInfo
            SheetName = "Sheet1" : PrintInfo = New PrintInfo
            ActiveRowIndex = 0 : ActiveColumnIndex = 0 : top = 0 : SortColumn = -1 : SortAscending = True
            Touch()
        End Sub

        Friend Sub Touch()
            Owner?.SheetChanged()
        End Sub

        Public Property RowCount As Integer
            Get
                Return Data.Count
            End Get
            Set(n As Integer)
                n = Math.Max(0, n)
                If Data.Count > n Then
                    Data.RemoveRange(n, Data.Count - n)
                    Selected.RemoveWhere(Function(r) r >= n)
                End If
                While Data.Count < n : Data.Add(New Dictionary(Of Integer, CellData)) : End While
                If ActiveRowIndex >= n Then ActiveRowIndex = Math.Max(0, n - 1)
                Touch()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return Columns.Count
            End Get
            Set(n As Integer)
                Columns.SetCount(Math.Max(0, n))
                Touch()
            End Set
        End Property

        ' The first row shown at the top of the grid.
        Public Property TopRow As Integer
            Get
                Return top
            End Get
            Set(v As Integer)
                top = Math.Max(0, Math.Min(v, RowCount - 1))
                Touch()
            End Set
        End Property

        Public Sub RemoveRows(row As Integer, count As Integer)
            count = Math.Min(count, Data.Count - row)
            If row < 0 OrElse count <= 0 Then Exit Sub
            Data.RemoveRange(row, count)
            Selected.Clear()
            RowCount = Data.Count
        End Sub

        ' The last row with a value in any cell; -1 when there is none.
        Public Function GetLastNonEmptyRow(flags As NonEmptyItemFlag) As Integer
            For r = Data.Count - 1 To 0 Step -1
                If Data(r).Values.Any(Function(d) d.Value IsNot Nothing AndAlso d.Value.ToString() <> "") Then Return r
            Next
            Return -1
        End Function

        ' The selected rows, in order.
        Public Function GetSelectedRows() As List(Of Integer)
            Return Selected.ToList()
        End Function

        ' Orders the rows (with their values, tags and colours) by one column: numbers first by value, then text, blanks last; equal keys keep their order.
        Public Sub SortRows(column As Integer, ascending As Boolean)
            Dim keys = Data.Select(Function(d, i)
                                       Dim cd As CellData = Nothing
                                       d.TryGetValue(column, cd)
                                       Dim s = If(cd?.Value, "").ToString()
                                       Dim n As Double
                                       Dim kind = If(s.Trim() = "", 2, If(Double.TryParse(s, n), 0, 1))
                                       Return New With {.Row = d, .Index = i, .Kind = kind, .Num = n, .Text = s}
                                   End Function).ToList()
            Dim sign = If(ascending, 1, -1)
            keys.Sort(Function(a, b)
                          Dim k = a.Kind.CompareTo(b.Kind)
                          If k = 0 AndAlso a.Kind = 0 Then k = sign * a.Num.CompareTo(b.Num)
                          If k = 0 AndAlso a.Kind = 1 Then k = sign * String.Compare(a.Text, b.Text, StringComparison.CurrentCulture)
                          Return If(k <> 0, k, a.Index.CompareTo(b.Index))
                      End Function)
            Dim active = ActiveRowIndex
            Data.Clear()
            Data.AddRange(keys.Select(Function(k) k.Row))
            Dim moved = keys.FindIndex(Function(k) k.Index = active)
            If moved >= 0 Then ActiveRowIndex = moved
            Selected.Clear()
            SortColumn = column : SortAscending = ascending
            Touch()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Touch()
        End Sub
    End Class

    Public Class SheetCollection
        Private ReadOnly owner As FpSpread, list As New List(Of SheetView)

        Friend Sub New(owner As FpSpread)
            Me.owner = owner
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As SheetView
            Get
                Return list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Public Sub AddRange(sheets As SheetView())
            For Each s In sheets
                s.Owner = owner : list.Add(s)
            Next
            owner.SheetChanged()
        End Sub
    End Class
End Namespace
