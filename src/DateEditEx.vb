' The program's date box (DevExpressLib.Controls.DateEditEx): the date editor with its calendar
' drop-down. Value is Date.MinValue while the box is empty; every change raises EditValueChanged.
Namespace Global.DevExpressLib.Controls
    Public Class DateEditEx
        Inherits DevComponents.Editors.DateTimeAdv.DateTimeInput

        Public Event EditValueChanged As EventHandler

        Public Property AllowNullInput As Boolean
        Public Property ShowTodayButton As Boolean

        Public Sub New()
            ButtonDropDown.Visible = True
            AddHandler ValueChanged, Sub() RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Public Property DateTime As Date
            Get
                Return Value
            End Get
            Set(value As Date)
                Me.Value = value
            End Set
        End Property
    End Class
End Namespace
