' Stand-in for the FarPoint Spread grid: the FpSpread control (drawing, scrolling, clicks, check boxes) and saving its sheets as .xls through NPOI.
Imports System.ComponentModel
Imports NPOI.HSSF.UserModel

Namespace Global.FarPoint.Win.Spread
    Public Class CellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property ColumnHeader As Boolean
        Public ReadOnly Property Button As MouseButtons

        Public Sub New(row As Integer, column As Integer, columnHeader As Boolean, button As MouseButtons)
            Me.Row = row : Me.Column = column : Me.ColumnHeader = columnHeader : Me.Button = button
        End Sub
    End Class

    ' The grid control. Geometry: a row header 36 px wide at the left, the column header 22 px high at the top, rows 20 px high from the sheet's TopRow down, visible columns side by side at their Width (pixels), shifted left by the horizontal scroll.
    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Friend Const RowHeaderWidth As Integer = 36, HeaderHeight As Integer = 22, RowHeight As Integer = 20
        Private ReadOnly vbar As New VScrollBar, hbar As New HScrollBar
        Private vOn, hOn, dirty, syncing, downValid, dragged, ctrlKey, shiftKey As Boolean
        Private scrollX, selAnchor, downKind, downRow, downCol As Integer

        ' A mouse click (press and release on the same place) on a cell or a column header.
        Public Event CellClick(sender As Object, e As CellClickEventArgs)

        Public ReadOnly Property Sheets As SheetCollection
        Public ReadOnly Property HorizontalScrollBar As New ScrollBarInfo
        Public ReadOnly Property VerticalScrollBar As New ScrollBarInfo

        Public Sub New()
            Sheets = New SheetCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = Color.White
            vbar.Visible = False : hbar.Visible = False
            Controls.Add(vbar) : Controls.Add(hbar)
            AddHandler vbar.ValueChanged, Sub()
                                              If Not syncing AndAlso ActiveSheet IsNot Nothing Then ActiveSheet.TopRow = vbar.Value
                                          End Sub
            AddHandler hbar.ValueChanged, Sub()
                                              If Not syncing Then scrollX = hbar.Value : Invalidate()
                                          End Sub
        End Sub

        Public ReadOnly Property ActiveSheet As SheetView
            Get
                ' The active sheet here is always the first sheet. In Spread, the active sheet
                ' follows ActiveSheetIndex and can be any sheet of the collection.
                Return If(Sheets.Count > 0, Sheets(0), Nothing)
            End Get
        End Property

        Friend Sub SheetChanged()
            dirty = True : Invalidate()
        End Sub

        Private Function Cols(s As SheetView) As List(Of Column)
            Return s.Columns.List.Where(Function(c) c.Visible).ToList()
        End Function

        Private Function RowsFit() As Integer
            Return Math.Max(1, (ClientSize.Height - HeaderHeight - If(hOn, hbar.Height, 0)) \ RowHeight)
        End Function

        Public Sub ShowRow(row As Integer)
            Dim s = ActiveSheet
            If s Is Nothing OrElse row < 0 OrElse row >= s.RowCount Then Exit Sub
            If row < s.TopRow Then
                s.TopRow = row
            ElseIf row >= s.TopRow + RowsFit() Then
                s.TopRow = row - RowsFit() + 1
            End If
        End Sub

        ' Places and sizes the scroll bars for the sheet's rows and columns and clamps the top row.
        Private Sub Sync()
            Dim s = ActiveSheet
            If s Is Nothing Then Exit Sub
            syncing = True
            Dim totalW = RowHeaderWidth + Cols(s).Sum(Function(c) CInt(c.Width))
            Dim w = ClientSize.Width, h = ClientSize.Height
            For pass = 1 To 2
                hOn = totalW > w - If(vOn, vbar.Width, 0)
                vOn = s.RowCount > RowsFit()
            Next
            vbar.SetBounds(w - vbar.Width, 0, vbar.Width, h - If(hOn, hbar.Height, 0))
            hbar.SetBounds(0, h - hbar.Height, w - If(vOn, vbar.Width, 0), hbar.Height)
            vbar.Visible = vOn : hbar.Visible = hOn
            Dim fit = RowsFit(), maxTop = Math.Max(0, s.RowCount - fit)
            If s.TopRow > maxTop Then s.TopRow = maxTop
            vbar.Maximum = Math.Max(0, s.RowCount - 1) : vbar.LargeChange = fit : vbar.Value = Math.Min(s.TopRow, vbar.Maximum)
            Dim viewW = Math.Max(1, w - If(vOn, vbar.Width, 0))
            scrollX = Math.Max(0, Math.Min(scrollX, totalW - viewW))
            hbar.Maximum = Math.Max(0, totalW - 1) : hbar.LargeChange = viewW : hbar.SmallChange = 20 : hbar.Value = scrollX
            syncing = False : dirty = False
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            SheetChanged()
        End Sub

        ' What lies under a point: 0 nothing, 1 a column header, 2 a cell, 3 a row header.
        Private Function HitTest(p As Point, ByRef row As Integer, ByRef col As Integer) As Integer
            Dim s = ActiveSheet
            row = -1 : col = -1
            If s Is Nothing OrElse (vOn AndAlso p.X >= vbar.Left) OrElse (hOn AndAlso p.Y >= hbar.Top) OrElse p.X < 0 OrElse p.Y < 0 Then Return 0
            If p.X >= RowHeaderWidth Then
                Dim x = RowHeaderWidth - scrollX
                For Each c In Cols(s)
                    If p.X >= x AndAlso p.X < x + CInt(c.Width) Then col = c.Index : Exit For
                    x += CInt(c.Width)
                Next
            End If
            If p.Y < HeaderHeight Then Return If(col >= 0, 1, 0)
            row = s.TopRow + (p.Y - HeaderHeight) \ RowHeight
            If row >= s.RowCount Then row = -1 : Return 0
            Return If(p.X < RowHeaderWidth, 3, If(col >= 0, 2, 0))
        End Function

        Private Shared Function Checked(v As Object) As Boolean
            Try
                Return v IsNot Nothing AndAlso CBool(v)
            Catch
                Return False
            End Try
        End Function

        Private Sub SelectTo(s As SheetView, r As Integer)
            s.Selected.Clear()
            For i = Math.Min(selAnchor, r) To Math.Max(selAnchor, r)
                If i < s.RowCount Then s.Selected.Add(i)
            Next
        End Sub

        ' A left press makes the row active and selects it (Ctrl adds or removes, Shift extends).
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If CanFocus Then Focus()
            If dirty Then Sync()
            Dim r, c As Integer
            downKind = HitTest(e.Location, r, c) : downRow = r : downCol = c : downValid = True : dragged = False
            Dim s = ActiveSheet
            If (downKind = 2 OrElse downKind = 3) AndAlso e.Button = MouseButtons.Left Then
                s.ActiveRowIndex = r
                If c >= 0 Then s.ActiveColumnIndex = c
                If ctrlKey OrElse (ModifierKeys And Keys.Control) = Keys.Control Then
                    If Not s.Selected.Remove(r) Then s.Selected.Add(r)
                    selAnchor = r
                ElseIf shiftKey OrElse (ModifierKeys And Keys.Shift) = Keys.Shift Then
                    SelectTo(s, r)
                Else
                    s.Selected.Clear() : s.Selected.Add(r) : selAnchor = r
                End If
                s.Touch()
            End If
        End Sub

        ' Ctrl and Shift are followed here too: under Mono ModifierKeys may stay None.
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            ctrlKey = e.Control : shiftKey = e.Shift
        End Sub

        Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            ctrlKey = e.Control : shiftKey = e.Shift
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            ctrlKey = False : shiftKey = False
        End Sub

        ' Dragging with the left button down selects the rows from the pressed one.
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim r, c As Integer
            If e.Button = MouseButtons.Left AndAlso downValid AndAlso (downKind = 2 OrElse downKind = 3) AndAlso HitTest(e.Location, r, c) >= 2 AndAlso r <> downRow Then
                dragged = True
                SelectTo(ActiveSheet, r) : ActiveSheet.Touch()
            End If
        End Sub

        ' The release completes the click: a check-box cell toggles on a left click, then CellClick is raised.
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim r, c As Integer
            Dim k = HitTest(e.Location, r, c)
            Dim other = downValid AndAlso (dragged OrElse k <> downKind OrElse r <> downRow OrElse c <> downCol)
            downValid = False
            If other Then Exit Sub
            Dim s = ActiveSheet
            ' Clicks on the row header (kind 3) raise no CellClick here. Spread also reports those
            ' clicks, with a RowHeader flag in its event arguments, which this stub's
            ' CellClickEventArgs lacks.
            If k = 1 Then
                RaiseEvent CellClick(Me, New CellClickEventArgs(0, c, True, e.Button))
            ElseIf k = 2 Then
                Dim col = s.Columns(c)
                ' Only the column's Locked blocks the toggle here, whatever the sheet's Protect
                ' holds. In Spread, Locked takes effect only while the sheet is protected.
                If e.Button = MouseButtons.Left AndAlso TypeOf col.CellType Is CellType.CheckBoxCellType AndAlso Not col.Locked Then
                    s.Cells(r, c).Value = Not Checked(s.Cells(r, c).Value)
                End If
                RaiseEvent CellClick(Me, New CellClickEventArgs(r, c, False, e.Button))
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Dim s = ActiveSheet
            If s Is Nothing OrElse Not vOn Then Exit Sub
            s.TopRow = Math.Min(Math.Max(0, s.TopRow - Math.Sign(e.Delta) * 3), Math.Max(0, s.RowCount - RowsFit()))
        End Sub

        Friend Shared Sub DrawText(g As Graphics, text As String, font As Font, color As Color, rc As RectangleF, align As CellHorizontalAlignment)
            Using sf As New StringFormat(StringFormatFlags.NoWrap), br As New SolidBrush(color)
                sf.Alignment = If(align = CellHorizontalAlignment.Center, StringAlignment.Center, StringAlignment.Near)
                sf.LineAlignment = StringAlignment.Center
                sf.Trimming = StringTrimming.EllipsisCharacter
                rc.Inflate(-2, 0)
                g.DrawString(text.Replace(vbCr, "").Replace(vbLf, " "), font, br, rc, sf)
            End Using
        End Sub

        Friend Shared Sub DrawCheck(g As Graphics, rc As RectangleF, isOn As Boolean)
            Dim b As New RectangleF(rc.X + (rc.Width - 12) / 2, rc.Y + (rc.Height - 12) / 2, 12, 12)
            g.FillRectangle(Brushes.White, b)
            g.DrawRectangle(Pens.DimGray, b.X, b.Y, b.Width, b.Height)
            If isOn Then
                Using p As New Pen(Color.Black, 2)
                    g.DrawLines(p, {New PointF(b.X + 2.5F, b.Y + 6), New PointF(b.X + 5, b.Y + 9), New PointF(b.X + 10, b.Y + 3)})
                End Using
            End If
        End Sub

        Private Sub DrawHeaderCell(g As Graphics, rc As Rectangle, text As String)
            g.FillRectangle(SystemBrushes.Control, rc)
            g.DrawRectangle(Pens.DarkGray, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
            DrawText(g, text, Font, Color.Black, rc, CellHorizontalAlignment.Center)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If dirty Then Sync()
            Dim s = ActiveSheet
            If s Is Nothing Then Exit Sub
            Dim g = e.Graphics
            Dim viewW = ClientSize.Width - If(vOn, vbar.Width, 0), viewH = ClientSize.Height - If(hOn, hbar.Height, 0)
            g.SetClip(New Rectangle(0, 0, viewW, viewH))
            Dim cs = Cols(s)
            Dim xs As New List(Of Integer)
            Dim x = RowHeaderWidth - scrollX
            For Each c In cs
                xs.Add(x) : x += CInt(c.Width)
            Next
            Using selBrush As New SolidBrush(Color.FromArgb(198, 220, 255)), actBrush As New SolidBrush(Color.FromArgb(232, 240, 255))
                Dim y = HeaderHeight
                For r = s.TopRow To s.RowCount - 1
                    If y >= viewH Then Exit For
                    For i = 0 To cs.Count - 1
                        Dim rc As New Rectangle(xs(i), y, CInt(cs(i).Width), RowHeight)
                        If rc.Right < RowHeaderWidth OrElse rc.Left > viewW Then Continue For
                        If s.Selected.Contains(r) Then
                            g.FillRectangle(selBrush, rc)
                        ElseIf r = s.ActiveRowIndex Then
                            g.FillRectangle(actBrush, rc)
                        End If
                        Dim d = s.Cells.Data(r, cs(i).Index, False)
                        If TypeOf cs(i).CellType Is CellType.CheckBoxCellType Then
                            DrawCheck(g, rc, Checked(d?.Value))
                        ElseIf d?.Value IsNot Nothing Then
                            DrawText(g, d.Value.ToString(), Font, If(d.ForeColor.IsEmpty, ForeColor, d.ForeColor), rc, cs(i).HorizontalAlignment)
                        End If
                        g.DrawLine(Pens.LightGray, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                        g.DrawLine(Pens.LightGray, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                    Next
                    DrawHeaderCell(g, New Rectangle(0, y, RowHeaderWidth, RowHeight), (r + 1).ToString())
                    y += RowHeight
                Next
            End Using
            For i = 0 To cs.Count - 1
                Dim lbl = cs(i).Label
                If s.SortColumn = cs(i).Index Then lbl &= If(s.SortAscending, " ▲", " ▼")
                DrawHeaderCell(g, New Rectangle(xs(i), 0, CInt(cs(i).Width), HeaderHeight), lbl)
            Next
            DrawHeaderCell(g, New Rectangle(0, 0, RowHeaderWidth, HeaderHeight), "")
        End Sub

        ' Prints one sheet (its PrintInfo: header codes, margins, orientation) on the default printer.
        Public Sub PrintSheet(sheetIndex As Integer)
            Call New SheetPrinter(Sheets(sheetIndex), Font).Print()
        End Sub

        ' Writes every sheet into an Excel 97-2003 (.xls) file: the column labels as the first row when SaveCustomColumnHeaders is given, then the rows' values. False when it fails.
        Public Function SaveExcel(fileName As String, flags As FarPoint.Excel.ExcelSaveFlags) As Boolean
            Try
                Dim wb As New HSSFWorkbook
                For n = 0 To Sheets.Count - 1
                    Dim s = Sheets(n)
                    Dim ws = wb.CreateSheet(If(Trim(s.SheetName & "") = "", "Sheet" & (n + 1), s.SheetName))
                    Dim r0 = 0
                    ' SaveCustomColumnHeaders is the only flag read here; SaveAsFiltered is
                    ' ignored and every row is written. In Spread, SaveAsFiltered writes only the
                    ' rows that pass the filter.
                    If (flags And FarPoint.Excel.ExcelSaveFlags.SaveCustomColumnHeaders) <> 0 Then
                        Dim hr = ws.CreateRow(0)
                        For c = 0 To s.ColumnCount - 1
                            hr.CreateCell(c).SetCellValue(s.Columns(c).Label)
                        Next
                        r0 = 1
                    End If
                    For c = 0 To s.ColumnCount - 1
                        ws.SetColumnWidth(c, Math.Min(255 * 256, CInt(s.Columns(c).Width * 256 / 7)))
                        If Not s.Columns(c).Visible Then ws.SetColumnHidden(c, True)
                    Next
                    For r = 0 To s.RowCount - 1
                        Dim xr = ws.CreateRow(r + r0)
                        For Each kv In s.Data(r).OrderBy(Function(k) k.Key)
                            Dim v = kv.Value.Value
                            If kv.Key >= s.ColumnCount OrElse v Is Nothing Then Continue For
                            Dim tc = Type.GetTypeCode(v.GetType())
                            If TypeOf v Is Boolean Then
                                xr.CreateCell(kv.Key).SetCellValue(CBool(v))
                            ElseIf tc >= TypeCode.SByte AndAlso tc <= TypeCode.Decimal Then
                                xr.CreateCell(kv.Key).SetCellValue(CDbl(v))
                            Else
                                xr.CreateCell(kv.Key).SetCellValue(v.ToString())
                            End If
                        Next
                    Next
                Next
                Using fs As New IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.Write)
                    wb.Write(fs)
                End Using
                Return True
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine("SaveExcel: " & ex.ToString())
                Return False
            End Try
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            SheetChanged()
        End Sub
    End Class
End Namespace
