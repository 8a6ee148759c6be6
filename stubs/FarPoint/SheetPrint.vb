' Stand-in for the FarPoint Spread grid: print settings and printing a sheet (header codes, column headers, cells) through System.Drawing.Printing.
Imports System.Drawing.Printing

Namespace Global.FarPoint.Win.Spread
    Public Enum PrintType
        All
    End Enum

    Public Enum PrintOrientation
        Auto
        Landscape
    End Enum

    Public Enum PrintHeader
        Show
        Hide
    End Enum

    ' Page margins in hundredths of an inch.
    Public Class PrintMargin
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer
    End Class

    ' How a sheet prints. Header holds text with codes: /fn"name" /fz"size" /fb /fi /fu /fk followed by 1 or 0 (bold, italic, underline, strikeout), /fs1 /fs2 store the font, /f1 /f2 recall it, /l /c /r align what follows, /p the page number, /n a new line.
    Public Class PrintInfo
        Public Property Margin As New PrintMargin
        Public Property PrintType As PrintType
        Public Property Orientation As PrintOrientation
        Public Property ShowRowHeader As PrintHeader
        Public Property ShowGrid As Boolean = True
        ''' <summary>
        ''' UseSmartPrint, ShowShadows and PrintType are stored but never read by SheetPrinter, so
        ''' they do not change the printout here as they do in Spread.
        ''' </summary>
        Public Property UseSmartPrint As Boolean
        Public Property ShowShadows As Boolean
        Public Property Header As String = ""
    End Class

    ' Prints a sheet page after page: the header text, then the visible columns' labels and the rows, scaled down when the columns are wider than the page.
    Friend Class SheetPrinter
        Private Class Seg
            Public Align As Integer, Text As String, Font As Font
        End Class

        Private ReadOnly s As SheetView, pi As PrintInfo, baseFont As Font
        Private nextRow, page As Integer

        Friend Sub New(sheet As SheetView, font As Font)
            s = sheet : pi = If(sheet.PrintInfo, New PrintInfo) : baseFont = font
        End Sub

        Friend Sub Print()
            Using doc As New PrintDocument
                doc.DocumentName = s.SheetName
                doc.PrintController = New StandardPrintController
                ' Only Landscape turns the page here, and Auto keeps the printer's default
                ' orientation. In Spread, Auto lets the grid choose the orientation for the sheet.
                If pi.Orientation = PrintOrientation.Landscape Then doc.DefaultPageSettings.Landscape = True
                AddHandler doc.PrintPage, AddressOf PrintPage
                doc.Print()
            End Using
        End Sub

        ' Reads the header codes into lines of left (0), centre (1) and right (2) pieces.
        Private Function ParseHeader(text As String, pageNo As Integer) As List(Of List(Of Seg))
            Dim lines As New List(Of List(Of Seg)) From {New List(Of Seg)}
            Dim name = baseFont.Name, size = baseFont.SizeInPoints, style = FontStyle.Regular, align = 0
            Dim saved(2) As Tuple(Of String, Single, FontStyle)
            Dim sb As New Text.StringBuilder
            Dim flush = Sub()
                            If sb.Length > 0 Then lines.Last().Add(New Seg With {.Align = align, .Text = sb.ToString(), .Font = New Font(name, size, style)})
                            sb.Clear()
                        End Sub
            Dim i = 0
            While i < text.Length
                Dim c1 = If(i + 1 < text.Length, Char.ToLower(text(i + 1)), " "c)
                ' Codes outside n, l, c, r, p and f are printed as typed. Spread's /d (date) and
                ' /t (time) therefore come out literally here instead of as the current date and
                ' time.
                If text(i) <> "/"c OrElse "nlcrpf".IndexOf(c1) < 0 Then
                    sb.Append(text(i)) : i += 1 : Continue While
                End If
                Select Case c1
                    Case "n"c : flush() : lines.Add(New List(Of Seg)) : i += 2
                    Case "p"c : sb.Append(pageNo) : i += 2
                    Case "l"c, "c"c, "r"c : flush() : align = "lcr".IndexOf(c1) : i += 2
                    Case Else
                        flush()
                        Dim c2 = If(i + 2 < text.Length, Char.ToLower(text(i + 2)), " "c)
                        Dim arg = If(i + 3 < text.Length, text(i + 3), " "c)
                        Dim q = If(arg = """"c, text.IndexOf(""""c, i + 4), -1)
                        If (c2 = "n"c OrElse c2 = "z"c) AndAlso q > 0 Then
                            Dim v = text.Substring(i + 4, q - i - 4)
                            If c2 = "n"c Then name = v Else size = CSng(Math.Max(1, Val(v)))
                            i = q + 1
                        ElseIf "biuk".IndexOf(c2) >= 0 AndAlso c2 <> " "c Then
                            Dim bit = {FontStyle.Bold, FontStyle.Italic, FontStyle.Underline, FontStyle.Strikeout}("biuk".IndexOf(c2))
                            style = If(arg = "1"c, style Or bit, style And Not bit) : i += 4
                        ElseIf c2 = "s"c AndAlso (arg = "1"c OrElse arg = "2"c) Then
                            saved(Val(arg)) = Tuple.Create(name, size, style) : i += 4
                        ElseIf c2 = "1"c OrElse c2 = "2"c Then
                            Dim t = saved(Val(c2))
                            If t IsNot Nothing Then name = t.Item1 : size = t.Item2 : style = t.Item3
                            i += 3
                        Else
                            sb.Append("/f") : i += 2
                        End If
                End Select
            End While
            flush()
            Return lines
        End Function

        ' Draws the header lines from the top margin; returns the y below them.
        Private Function DrawHeader(g As Graphics, b As RectangleF, pageNo As Integer) As Single
            Dim y As Single = b.Top
            For Each ln In ParseHeader(If(pi.Header, ""), pageNo)
                Dim h = baseFont.GetHeight(g)
                For Each p In ln
                    h = Math.Max(h, p.Font.GetHeight(g))
                Next
                For a = 0 To 2
                    Dim al = a
                    Dim parts = ln.Where(Function(p) p.Align = al).ToList()
                    Dim w = parts.Sum(Function(p) g.MeasureString(p.Text, p.Font).Width)
                    Dim x = If(a = 0, b.Left, If(a = 1, b.Left + (b.Width - w) / 2, b.Right - w))
                    For Each p In parts
                        g.DrawString(p.Text, p.Font, Brushes.Black, x, y + h - p.Font.GetHeight(g))
                        x += g.MeasureString(p.Text, p.Font).Width
                        p.Font.Dispose()
                    Next
                Next
                y += h
            Next
            Return y
        End Function

        ' Draws the column header (row -1) or one row of the sheet at y.
        Private Sub DrawRow(g As Graphics, row As Integer, cols As List(Of Column), rowHead As Integer, y As Single, h As Single)
            Dim x As Single = 0
            If rowHead > 0 Then
                Dim rc As New RectangleF(0, y, rowHead, h)
                g.FillRectangle(Brushes.Gainsboro, rc)
                g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
                If row >= 0 Then FpSpread.DrawText(g, (row + 1).ToString(), baseFont, Color.Black, rc, CellHorizontalAlignment.Center)
                x = rowHead
            End If
            For Each c In cols
                Dim rc As New RectangleF(x, y, c.Width, h)
                If row < 0 Then
                    g.FillRectangle(Brushes.Gainsboro, rc)
                    g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
                    FpSpread.DrawText(g, c.Label, baseFont, Color.Black, rc, CellHorizontalAlignment.Center)
                Else
                    Dim d = s.Cells.Data(row, c.Index, False)
                    If TypeOf c.CellType Is CellType.CheckBoxCellType Then
                        FpSpread.DrawCheck(g, rc, d?.Value IsNot Nothing AndAlso d.Value.ToString() = "True")
                    ElseIf d?.Value IsNot Nothing Then
                        FpSpread.DrawText(g, d.Value.ToString(), baseFont, If(d.ForeColor.IsEmpty, Color.Black, d.ForeColor), rc, c.HorizontalAlignment)
                    End If
                    If pi.ShowGrid Then g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
                End If
                x += c.Width
            Next
        End Sub

        ' Draws in points (1/72 inch): Mono's printing places text right only in that unit. The page
        ' is the paper (turned for landscape) less the PrintInfo margins; sheet pixels print as 3/4 point.
        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            page += 1
            Dim g = e.Graphics, ps = e.PageSettings.PaperSize, m = If(pi.Margin, New PrintMargin)
            g.PageUnit = GraphicsUnit.Point
            Dim pw = If(e.PageSettings.Landscape, ps.Height, ps.Width), ph = If(e.PageSettings.Landscape, ps.Width, ps.Height)
            Dim b As New RectangleF(m.Left * 0.72F, m.Top * 0.72F, (pw - m.Left - m.Right) * 0.72F, (ph - m.Top - m.Bottom) * 0.72F)
            Dim y = DrawHeader(g, b, page) + 4
            Dim cols = s.Columns.List.Where(Function(c) c.Visible).ToList()
            Dim rowHead = If(pi.ShowRowHeader = PrintHeader.Hide, 0, FpSpread.RowHeaderWidth)
            Dim total = rowHead + cols.Sum(Function(c) c.Width)
            Dim k = Math.Min(0.75F, b.Width / Math.Max(1, total))
            Dim st = g.Save()
            g.TranslateTransform(b.Left, y)
            g.ScaleTransform(k, k)
            Dim avail = (b.Bottom - y) / k, yy As Single = 0
            DrawRow(g, -1, cols, rowHead, yy, FpSpread.HeaderHeight)
            yy += FpSpread.HeaderHeight
            Dim first = True
            While nextRow < s.RowCount AndAlso (first OrElse yy + FpSpread.RowHeight <= avail)
                DrawRow(g, nextRow, cols, rowHead, yy, FpSpread.RowHeight)
                yy += FpSpread.RowHeight : nextRow += 1 : first = False
            End While
            g.Restore(st)
            e.HasMorePages = nextRow < s.RowCount
        End Sub
    End Class
End Namespace
