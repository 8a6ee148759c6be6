' Stand-in for the DotNetBar date/time input: a text box showing Value as yyyy-MM-dd (or HH:mm:ss
' for Format = Time) and a drop-down button that opens a calendar (or a time spinner).
Imports System.ComponentModel
Imports System.Globalization
Imports DevComponents.DotNetBar

Namespace Global.DevComponents.Editors
    Public Enum eDateTimePickerFormat : [Short] : Time : End Enum
    Public Enum eHorizontalAlignment : Left : Right : End Enum

    ''' <summary>The drop-down button's settings; Visible shows or hides the button.</summary>
    Public Class InputButtonSettings
        Friend Button As Control
        ''' <summary>
        ''' Shortcut is only stored in this stub, and Alt+Down opens the popup in BoxKeyDown
        ''' whatever it is set to, even None, whereas the DotNetBar control opens the popup on the
        ''' key that Shortcut names.
        ''' </summary>
        Public Property Shortcut As eShortcut

        Public Property Visible As Boolean
            Get
                Return Button.Visible
            End Get
            Set(value As Boolean)
                Button.Visible = value
            End Set
        End Property
    End Class
End Namespace

Namespace Global.DevComponents.Editors.DateTimeAdv
    Public Enum eTimeSelectorFormat : Time24H : End Enum
    Public Enum eTimeSelectorType : TouchStyle : End Enum

    ''' <summary>Settings of the popup calendar (kept, not applied).</summary>
    Public Class MonthCalendarSettings
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property CommandsBackgroundStyle As New ElementStyle
        Public ReadOnly Property NavigationBackgroundStyle As New ElementStyle
        Public Property CalendarDimensions As Size
        Public Property ClearButtonVisible As Boolean
        Public Property TodayButtonVisible As Boolean
        Public Property DisplayMonth As Date
        Public Property Visible As Boolean = True
    End Class

    ''' <summary>
    ''' A date or time box. Date.MinValue is "empty" (Text ""). Typed text is taken on Enter, on
    ''' leaving the box, or when Value/Text is read; an empty box empties the value. The button
    ''' (or Alt+Down) raises ButtonDropDownClick (Cancel stops it), opens the popup, and its closing
    ''' raises PopupClose.
    ''' </summary>
    Public Class DateTimeInput
        Inherits Control
        Implements ISupportInitialize
        Private ReadOnly mBox As New TextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly mButton As New Button With {.Dock = DockStyle.Right, .Width = 18, .TabStop = False, .Visible = False}
        Private mValue As Date, mFormat As eDateTimePickerFormat
        Private mDrop As ToolStripDropDown
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property ButtonDropDown As New InputButtonSettings
        Public ReadOnly Property MonthCalendar As New MonthCalendarSettings
        ''' <summary>
        ''' MaxDate is stored but never checked in this stub, so a typed or picked date past it is
        ''' accepted, whereas the DotNetBar DateTimeInput keeps its value within MaxDate.
        ''' </summary>
        Public Property MaxDate As Date = Date.MaxValue
        Public Property Style As eDotNetBarStyle
        ''' <summary>
        ''' TimeSelectorTimeFormat and TimeSelectorType are only stored, and the Time popup in this
        ''' stub is always three NumericUpDown spinners instead of the DotNetBar time selector these
        ''' settings configure.
        ''' </summary>
        Public Property TimeSelectorTimeFormat As eTimeSelectorFormat
        Public Property TimeSelectorType As eTimeSelectorType
        Public Event ButtonDropDownClick As CancelEventHandler
        Public Event PopupClose As EventHandler
        Public Event ValueChanged As EventHandler

        Public Sub New()
            ButtonDropDown.Button = mButton
            Controls.Add(mBox)
            Controls.Add(mButton)
            AddHandler mButton.Click, Sub() OpenPopup()
            AddHandler mButton.Paint, Sub(s, e) e.Graphics.FillPolygon(SystemBrushes.ControlText,
                {New Point(5, mButton.Height \ 2 - 2), New Point(13, mButton.Height \ 2 - 2), New Point(9, mButton.Height \ 2 + 2)})
            AddHandler mBox.Leave, Sub() Commit()
            AddHandler mBox.KeyDown, AddressOf BoxKeyDown
        End Sub

        Public Property Value As Date
            Get
                Commit()
                Return mValue
            End Get
            Set(value As Date)
                Dim dOld As Date = mValue
                mValue = value
                mBox.Text = Shown()
                If mValue <> dOld Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Commit()
                Return Shown()
            End Get
            Set(value As String)
                Dim d As Date
                If TryRead(value, d) Then Me.Value = d
            End Set
        End Property

        Public Property Format As eDateTimePickerFormat
            Get
                Return mFormat
            End Get
            Set(value As eDateTimePickerFormat)
                mFormat = value
                mBox.Text = Shown()
            End Set
        End Property

        Public Property InputHorizontalAlignment As eHorizontalAlignment
            Get
                Return If(mBox.TextAlign = HorizontalAlignment.Right, eHorizontalAlignment.Right, eHorizontalAlignment.Left)
            End Get
            Set(value As eHorizontalAlignment)
                mBox.TextAlign = If(value = eHorizontalAlignment.Right, HorizontalAlignment.Right, HorizontalAlignment.Left)
            End Set
        End Property

        Public Property IsPopupCalendarOpen As Boolean
            Get
                Return mDrop IsNot Nothing AndAlso mDrop.Visible
            End Get
            Set(value As Boolean)
                If value Then OpenPopup() Else If mDrop IsNot Nothing Then mDrop.Close()
            End Set
        End Property

        Private Function Shown() As String
            If mValue = Date.MinValue Then Return ""
            Return mValue.ToString(If(mFormat = eDateTimePickerFormat.Time, "HH:mm:ss", "yyyy-MM-dd"), CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Reads typed text: yyyy-MM-dd, yyyyMMdd, HH:mm(:ss), HHmmss, or any date the culture knows.</summary>
        Private Function TryRead(s As String, ByRef d As Date) As Boolean
            s = If(s, "").Trim()
            If s = "" Then d = Date.MinValue : Return True
            Dim forms = {"yyyy-MM-dd", "yyyyMMdd", "yyyy-MM-dd HH:mm:ss", "HH:mm:ss", "HH:mm", "HHmmss"}
            If Not Date.TryParseExact(s, forms, CultureInfo.InvariantCulture, DateTimeStyles.NoCurrentDateDefault, d) AndAlso Not Date.TryParse(s, d) Then Return False
            ' A time alone keeps the date part of the value (today when empty).
            If d.Date = Date.MinValue.Date Then d = If(mValue = Date.MinValue, Date.Today, mValue.Date) + d.TimeOfDay
            Return True
        End Function

        Private Sub Commit()
            Dim d As Date
            If mBox.Text = Shown() Then Return
            If TryRead(mBox.Text, d) Then Value = d Else mBox.Text = Shown()
        End Sub

        Private Sub BoxKeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then Commit()
            If e.Alt AndAlso e.KeyCode = Keys.Down Then e.Handled = True : OpenPopup()
        End Sub

        Private Sub OpenPopup()
            If IsPopupCalendarOpen OrElse Not Enabled Then Return
            Commit()
            Dim ce As New CancelEventArgs
            RaiseEvent ButtonDropDownClick(Me, ce)
            If ce.Cancel Then Return
            Dim drop As New ToolStripDropDown With {.Padding = Padding.Empty}
            Dim content As Control
            If mFormat = eDateTimePickerFormat.Time Then
                ' Hour, minute and second spinners.
                Dim t = If(mValue = Date.MinValue, Date.Now, mValue), nums(2) As NumericUpDown
                content = New Panel With {.Size = New Size(150, 24)}
                For i = 0 To 2
                    nums(i) = New NumericUpDown With {.Maximum = If(i = 0, 23, 59), .Value = {t.Hour, t.Minute, t.Second}(i), .Bounds = New Rectangle(i * 50, 0, 48, 24)}
                    AddHandler nums(i).ValueChanged, Sub() Value = t.Date + New TimeSpan(CInt(nums(0).Value), CInt(nums(1).Value), CInt(nums(2).Value))
                    content.Controls.Add(nums(i))
                Next
            Else
                Dim c As New CalendarView(If(mValue = Date.MinValue, Date.Today, mValue.Date)) With {.Font = Font}
                AddHandler c.Picked, Sub(d)
                                         Value = If(d = Date.MinValue, d, d + If(mValue = Date.MinValue, TimeSpan.Zero, mValue.TimeOfDay))
                                         drop.Close()
                                     End Sub
                content = c
            End If
            drop.Items.Add(New ToolStripControlHost(content) With {.Margin = Padding.Empty, .Padding = Padding.Empty, .AutoSize = False, .Size = content.Size})
            AddHandler drop.Closed, Sub()
                                        mDrop = Nothing
                                        RaiseEvent PopupClose(Me, EventArgs.Empty)
                                    End Sub
            mDrop = drop
            drop.Show(Me, New Point(0, Height))
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            mBox.Focus()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' The popup calendar: the arrows change the month, a click on a day picks it, the bottom row
    ''' picks today (오늘) or empties the value (지우기).
    ''' </summary>
    Friend Class CalendarView
        Inherits Control
        Private Const CW As Integer = 28, RH As Integer = 20, HeadH As Integer = 22, TopH As Integer = 42
        Private mMonth As Date
        Private ReadOnly mSelected As Date
        Friend Event Picked(d As Date)

        Friend Sub New(selected As Date)
            mSelected = selected
            mMonth = New Date(selected.Year, selected.Month, 1)
            If mMonth > New Date(9999, 11, 1) Then mMonth = New Date(9999, 11, 1)
            Size = New Size(7 * CW, TopH + 7 * RH)
            BackColor = SystemColors.Window
            DoubleBuffered = True
        End Sub

        Private ReadOnly Property FirstCell As Date
            Get
                Return If(mMonth.Year = 1 AndAlso mMonth.Month = 1, mMonth, mMonth.AddDays(-CInt(mMonth.DayOfWeek)))
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics, f = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
            g.FillRectangle(SystemBrushes.ActiveCaption, 0, 0, Width, HeadH)
            TextRenderer.DrawText(g, "<", Font, New Rectangle(0, 0, CW, HeadH), SystemColors.ActiveCaptionText, f)
            TextRenderer.DrawText(g, ">", Font, New Rectangle(Width - CW, 0, CW, HeadH), SystemColors.ActiveCaptionText, f)
            TextRenderer.DrawText(g, mMonth.ToString("yyyy-MM"), Font, New Rectangle(CW, 0, Width - 2 * CW, HeadH), SystemColors.ActiveCaptionText, f)
            For i = 0 To 6
                TextRenderer.DrawText(g, Globalization.CultureInfo.CurrentCulture.DateTimeFormat.AbbreviatedDayNames(i), Font, New Rectangle(i * CW, HeadH, CW, TopH - HeadH), SystemColors.GrayText, f)
            Next
            For k = 0 To 41
                Dim d = FirstCell.AddDays(k), r As New Rectangle((k Mod 7) * CW, TopH + (k \ 7) * RH, CW, RH)
                If d = mSelected Then g.FillRectangle(SystemBrushes.Highlight, r)
                TextRenderer.DrawText(g, d.Day.ToString(), Font, r, If(d = mSelected, SystemColors.HighlightText, If(d.Month = mMonth.Month, ForeColor, SystemColors.GrayText)), f)
                If d = Date.Today Then g.DrawRectangle(Pens.Red, r.X, r.Y, r.Width - 1, r.Height - 1)
            Next
            g.DrawLine(SystemPens.ControlDark, 0, TopH + 6 * RH, Width, TopH + 6 * RH)
            TextRenderer.DrawText(g, "오늘", Font, New Rectangle(0, TopH + 6 * RH, Width \ 2, RH), ForeColor, f)
            TextRenderer.DrawText(g, "지우기", Font, New Rectangle(Width \ 2, TopH + 6 * RH, Width \ 2, RH), ForeColor, f)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Y < HeadH Then
                If e.X < CW AndAlso mMonth > New Date(1, 1, 1) Then mMonth = mMonth.AddMonths(-1)
                If e.X >= Width - CW AndAlso mMonth < New Date(9999, 11, 1) Then mMonth = mMonth.AddMonths(1)
                Invalidate()
            ElseIf e.Y >= TopH + 6 * RH Then
                RaiseEvent Picked(If(e.X < Width \ 2, Date.Today, Date.MinValue))
            ElseIf e.Y >= TopH Then
                RaiseEvent Picked(FirstCell.AddDays(((e.Y - TopH) \ RH) * 7 + Math.Min(e.X \ CW, 6)))
            End If
        End Sub
    End Class
End Namespace
