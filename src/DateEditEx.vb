' The program's date box (DevExpressLib.Controls.DateEditEx): a yyyy-MM-dd date picker whose
' Value may be empty (Date.MinValue), raising EditValueChanged whenever the date changes.
Namespace Global.DevExpressLib.Controls
    Public Class DateEditEx
        Inherits DateTimePicker

        Public Event EditValueChanged As EventHandler

        Private Const DateFormat As String = "yyyy-MM-dd"
        Private mEmpty As Boolean = True
        Private mSetting As Boolean

        Public Property AllowNullInput As Boolean
        Public Property ShowTodayButton As Boolean

        Public Sub New()
            Format = DateTimePickerFormat.Custom
            CustomFormat = " "
        End Sub

        ''' <summary>
        ''' The chosen date, empty at first; Date.MinValue (or any date the picker cannot hold) leaves the box empty.
        ''' </summary>
        Public Shadows Property Value As Date
            Get
                Return If(mEmpty, Date.MinValue, MyBase.Value)
            End Get
            Set(value As Date)
                Dim old As Date = Me.Value
                mSetting = True
                Try
                    mEmpty = value < MinDate OrElse value > MaxDate
                    CustomFormat = If(mEmpty, " ", DateFormat)
                    If Not mEmpty Then MyBase.Value = value
                Finally
                    mSetting = False
                End Try
                If Me.Value <> old Then OnEditValueChanged()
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

        Protected Overridable Sub OnEditValueChanged()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            MyBase.OnValueChanged(e)
            If mSetting Then Return
            ' The user picked or typed a date: an empty box shows it from now on.
            If mEmpty Then mEmpty = False : CustomFormat = DateFormat
            OnEditValueChanged()
        End Sub

        Protected Overrides Sub OnCloseUp(e As EventArgs)
            MyBase.OnCloseUp(e)
            ' Closing the calendar on an empty box takes the date it showed.
            If mEmpty Then Value = MyBase.Value
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            ' Delete empties the box when the designer allows no date.
            If AllowNullInput AndAlso e.KeyCode = Keys.Delete Then
                Value = Date.MinValue
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class
End Namespace
