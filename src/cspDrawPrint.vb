' 출력 그리기 (cspDrawPrint): the report page is a grid of columns and rows, and text, lines and
' pictures are placed on it by their row and column numbers.
Namespace Global.cspDrawPrint
    Public Class clsDrawPrint
        Private mArgs As Printing.PrintPageEventArgs
        Private mFont As New Font("굴림", 10)
        Private mCol, mRow As Single
        Private mLeft, mTop, mRight As Single

        ''' <summary>
        ''' Divides the page into nCols columns and nRows rows, moved by X and Y.
        ''' </summary>
        Public Sub Set_Position(e As Printing.PrintPageEventArgs, nCols As Integer, nRows As Integer, X As Single, Y As Single)
            mArgs = e
            ' Drawn in points (1/100 inch x 0.72): Mono places text right only in this unit.
            e.Graphics.PageUnit = GraphicsUnit.Point
            With e.PageBounds
                mCol = .Width * 0.72F / nCols
                mRow = .Height * 0.72F / nRows
                mLeft = (.Left + X) * 0.72F
                mTop = (.Top + Y) * 0.72F
                mRight = (.Right + X) * 0.72F
            End With
        End Sub

        Public Sub Font(Name As String, Size As Single, Style As FontStyle, Unit As GraphicsUnit, CharSet As Byte)
            ' Drawn in points, a size in points is one in page (World) units: Mono draws a Point font here a third larger.
            mFont = New Font(Name, Size, Style, If(Unit = GraphicsUnit.Point, GraphicsUnit.World, Unit), CharSet)
        End Sub

        Private Function Cell(RowF As Single, RowT As Single, ColF As Single, ColT As Single) As RectangleF
            Return New RectangleF(mLeft + ColF * mCol, mTop + RowF * mRow, (ColT - ColF) * mCol, (RowT - RowF) * mRow)
        End Function

        ''' <summary>
        ''' Text in rows RowF..RowT and columns ColF..ColT, aligned "L", "C" or "R" and centred in
        ''' height; dX and dY move it by whole columns and rows. A left-aligned text that would run off
        ''' the page is drawn in a smaller size that fits its columns.
        ''' </summary>
        Public Sub myCelText_ForVB(Text As String, RowF As Single, RowT As Single, ColF As Single, ColT As Single, Align As String, dX As Single, dY As Single)
            If Text = "" Then Exit Sub
            Using sf As New StringFormat(StringFormatFlags.NoClip Or StringFormatFlags.NoWrap)
                sf.Alignment = If(Align = "C", StringAlignment.Center, If(Align = "R", StringAlignment.Far, StringAlignment.Near))
                sf.LineAlignment = StringAlignment.Center
                Dim r As RectangleF = Cell(RowF + dY, RowT + dY, ColF + dX, ColT + dX)
                Dim f As Font = mFont
                ' Mono's text widths grow in steps, not with each size: half a point less each time, measured again.
                If sf.Alignment = StringAlignment.Near AndAlso r.X + mArgs.Graphics.MeasureString(Text, f, PointF.Empty, sf).Width > mRight Then
                    Do
                        f = New Font(f.FontFamily, f.Size - 0.5F, f.Style, f.Unit)
                    Loop While f.Size > 1 AndAlso mArgs.Graphics.MeasureString(Text, f, PointF.Empty, sf).Width > r.Width
                End If
                mArgs.Graphics.DrawString(Text, f, Brushes.Black, r, sf)
            End Using
        End Sub

        ''' <summary>
        ''' A box from (ColF, RowF) to (ColT, RowT); with one row it is a line.
        ''' </summary>
        Public Sub myDrawBox(ColF As Single, RowF As Single, ColT As Single, RowT As Single)
            Dim r As RectangleF = Cell(RowF, RowT, ColF, ColT)
            mArgs.Graphics.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height)
        End Sub

        Public Sub myDrawPic(Img As Image, ColF As Single, RowF As Single, ColT As Single, RowT As Single)
            If Img Is Nothing Then Exit Sub
            mArgs.Graphics.DrawImage(Img, Cell(RowF, RowT, ColF, ColT))
        End Sub
    End Class
End Namespace
