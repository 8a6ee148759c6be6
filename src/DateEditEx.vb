' The program's date box (DevExpressLib.Controls.DateEditEx): yyyy-MM-dd text with a calendar
' drop-down. Value is Date.MinValue while the box is empty; every change raises EditValueChanged.
Namespace Global.DevExpressLib.Controls
    Public Class DateEditEx
        Inherits UserControl

        Public Event EditValueChanged As EventHandler

        Private ReadOnly txt As New TextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly drop As New ToolStripDropDown With {.Padding = Padding.Empty}
        Private ReadOnly cal As New Panel With {.Size = New Size(7 * 26, 9 * 22)}
        Private ReadOnly lblMonth As New Label With {.TextAlign = ContentAlignment.MiddleCenter, .Bounds = New Rectangle(26, 0, 5 * 26, 22)}
        Private ReadOnly days(41) As Label
        Private ReadOnly lblToday As Label
        Private mValue As Date = Date.MinValue
        Private mMonth As Date

        Public Property AllowNullInput As Boolean
        Public Property ShowTodayButton As Boolean

        Public Sub New()
            Dim btnDrop As New Button With {.Dock = DockStyle.Right, .Width = 20, .Text = "▼", .TabStop = False}
            Controls.Add(txt) : Controls.Add(btnDrop)
            AddHandler btnDrop.Click, AddressOf ShowCalendar
            AddHandler txt.Validated, Sub() ReadText()
            AddHandler txt.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then ReadText() Else If e.KeyCode = Keys.F4 Then ShowCalendar(s, e)
            ' 달력: 이전달/다음달 단추와 월 표시, 요일 줄, 6주 날짜 단추, 오늘 단추
            cal.Controls.Add(lblMonth)
            cal.Controls.Add(CalButton("◀", New Rectangle(0, 0, 26, 22), Sub() ShowMonth(mMonth.AddMonths(-1))))
            cal.Controls.Add(CalButton("▶", New Rectangle(6 * 26, 0, 26, 22), Sub() ShowMonth(mMonth.AddMonths(1))))
            For i As Integer = 0 To 6
                cal.Controls.Add(New Label With {.Text = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortestDayNames(i),
                    .TextAlign = ContentAlignment.MiddleCenter, .Bounds = New Rectangle(i * 26, 22, 26, 22)})
            Next
            For i As Integer = 0 To 41
                days(i) = CalButton("", New Rectangle((i Mod 7) * 26, (i \ 7 + 2) * 22, 26, 22), Sub(s, e) Pick(CType(s, Label).Tag))
                cal.Controls.Add(days(i))
            Next
            lblToday = CalButton("오늘 " & Today.ToString("yyyy-MM-dd"), New Rectangle(0, 8 * 22, 7 * 26, 22), Sub() Pick(Today))
            cal.Controls.Add(lblToday)
            drop.Items.Add(New ToolStripControlHost(cal) With {.Margin = Padding.Empty, .Padding = Padding.Empty})
        End Sub

        ''' <summary>A clickable cell of the calendar (a label: Mono draws no text on flat buttons).</summary>
        Private Function CalButton(text As String, bounds As Rectangle, click As EventHandler) As Label
            Dim b As New Label With {.Text = text, .Bounds = bounds, .TextAlign = ContentAlignment.MiddleCenter, .Cursor = Cursors.Hand}
            AddHandler b.Click, click
            Return b
        End Function

        ''' <summary>
        ''' The chosen date; Date.MinValue empties the box.
        ''' </summary>
        Public Property Value As Date
            Get
                Return mValue
            End Get
            Set(value As Date)
                txt.Text = If(value = Date.MinValue, "", value.ToString("yyyy-MM-dd"))
                If value = mValue Then Return
                mValue = value
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>The same date as Value.</summary>
        Public Property DateTime As Date
            Get
                Return Value
            End Get
            Set(value As Date)
                Me.Value = value
            End Set
        End Property

        ''' <summary>
        ''' Typed text: yyyy-MM-dd or yyyyMMdd. An empty box is kept only with AllowNullInput;
        ''' anything else puts the last date back.
        ''' </summary>
        Private Sub ReadText()
            Dim d As Date
            If Date.TryParseExact(txt.Text.Trim, {"yyyy-MM-dd", "yyyyMMdd"}, Nothing, Globalization.DateTimeStyles.None, d) Then
                If d.Date <> mValue.Date Then Value = d
            ElseIf txt.Text.Trim = "" AndAlso AllowNullInput Then
                Value = Date.MinValue
            End If
            Value = mValue
        End Sub

        Private Sub ShowCalendar(sender As Object, e As EventArgs)
            lblToday.Visible = ShowTodayButton
            cal.Height = If(ShowTodayButton, 9, 8) * 22
            ShowMonth(If(mValue = Date.MinValue, Today, mValue))
            drop.Show(Me, New Point(0, Height))
        End Sub

        Private Sub ShowMonth(d As Date)
            mMonth = New Date(d.Year, d.Month, 1)
            lblMonth.Text = mMonth.ToString("yyyy-MM")
            Dim first As Date = mMonth.AddDays(-CInt(mMonth.DayOfWeek))
            For i As Integer = 0 To 41
                Dim day As Date = first.AddDays(i)
                days(i).Tag = day
                days(i).Text = day.Day
                days(i).ForeColor = If(day = mValue.Date, SystemColors.HighlightText, If(day.Month <> mMonth.Month, Color.Gray, If(day.DayOfWeek = DayOfWeek.Sunday, Color.Red, ForeColor)))
                days(i).BackColor = If(day = mValue.Date, SystemColors.Highlight, If(day = Today, Color.LightYellow, cal.BackColor))
            Next
        End Sub

        Private Sub Pick(d As Date)
            drop.Close()
            Value = d
            txt.Focus()
        End Sub
    End Class
End Namespace
