' Stand-in for the DevExpress editors: SimpleButton, CheckEdit, LabelControl, TextEdit and
' PanelControl on top of the WinForms controls.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors.Controls

Namespace Global.DevExpress.XtraEditors.Controls
    Public Enum BorderStyles
        [Default]
        NoBorder
    End Enum
End Namespace

Namespace Global.DevExpress.XtraEditors
    ''' <summary>The Properties object of an editor: its appearance; the designer brackets it with BeginInit/EndInit.</summary>
    Public Class EditorProperties
        Implements ISupportInitialize
        Public ReadOnly Property Appearance As AppearanceObject
        Protected ReadOnly Owner As Control

        Public Sub New(owner As Control)
            Me.Owner = owner
            Appearance = New AppearanceObject(owner)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class CheckEditProperties
        Inherits EditorProperties

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

        Public Property Caption As String
            Get
                Return Owner.Text
            End Get
            Set(value As String)
                Owner.Text = value
            End Set
        End Property
    End Class

    Public Class ButtonImageOptions
        Private ReadOnly mOwner As ButtonBase

        Public Sub New(owner As ButtonBase)
            mOwner = owner
        End Sub

        Public Property Image As Image
            Get
                Return mOwner.Image
            End Get
            Set(value As Image)
                mOwner.Image = value
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button
        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property ImageOptions As ButtonImageOptions

        Public Sub New()
            Appearance = New AppearanceObject(Me)
            ImageOptions = New ButtonImageOptions(Me)
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub
    End Class

    Public Class CheckEdit
        Inherits CheckBox
        Public ReadOnly Property Properties As CheckEditProperties

        Public Sub New()
            Properties = New CheckEditProperties(Me)
            Text = "Check"
        End Sub

        ' Mono trims a caption to the box's width less 17 px with its own padding ("활성" shows "활"): the
        ' check mark and the caption are drawn here, the caption from the mark on without padding.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ControlPaint.DrawCheckBox(e.Graphics, 0, (Height - 13) \ 2, 13, 13, If(Checked, ButtonState.Checked, ButtonState.Normal) Or If(Enabled, ButtonState.Normal, ButtonState.Inactive))
            Using b As New SolidBrush(If(Enabled, ForeColor, SystemColors.GrayText))
                e.Graphics.DrawString(Text, Font, b, 16, (Height - Font.Height) \ 2, StringFormat.GenericTypographic)
            End Using
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label
        Public ReadOnly Property Appearance As AppearanceObject

        Public Sub New()
            Appearance = New AppearanceObject(Me)
            AutoSize = True
        End Sub
    End Class

    Public Class TextEdit
        Inherits TextBox
        Public ReadOnly Property Properties As EditorProperties

        Public Sub New()
            Properties = New EditorProperties(Me)
        End Sub

        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                ' EditValue here always reads back as the text string, so assigning 5 gives "5"
                ' and assigning Nothing gives "", whereas the DevExpress TextEdit keeps the object
                ' that was assigned.
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        Private mBorder As BorderStyles

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return mBorder
            End Get
            Set(value As BorderStyles)
                mBorder = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mBorder <> BorderStyles.NoBorder Then BorderPainter.DrawBorder(e.Graphics, Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
