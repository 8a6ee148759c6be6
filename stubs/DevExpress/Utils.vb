' Stand-in for the DevExpress utilities: the appearance (font) of an editor, the row-stacking
' StackPanel and the border painter the panels use.
Imports System.ComponentModel

Namespace Global.DevExpress.Utils
    ''' <summary>Font of an editor; applied to the owner control once Options.UseFont is set.</summary>
    Public Class AppearanceObject
        Private ReadOnly mOwner As Control
        Private mFont As Font
        Public ReadOnly Property Options As AppearanceOptions

        Public Sub New(owner As Control)
            mOwner = owner
            Options = New AppearanceOptions(Me)
        End Sub

        Public Property Font As Font
            Get
                Return If(mFont, mOwner.Font)
            End Get
            Set(value As Font)
                mFont = value
                Apply()
            End Set
        End Property

        Friend Sub Apply()
            If Options.UseFont AndAlso mFont IsNot Nothing Then mOwner.Font = mFont
        End Sub
    End Class

    Public Class AppearanceOptions
        Private ReadOnly mParent As AppearanceObject
        Private mUseFont As Boolean

        Friend Sub New(parent As AppearanceObject)
            mParent = parent
        End Sub

        Public Property UseFont As Boolean
            Get
                Return mUseFont
            End Get
            Set(value As Boolean)
                mUseFont = value
                mParent.Apply()
            End Set
        End Property
    End Class
End Namespace

Namespace Global.DevExpress.Utils.Layout
    ''' <summary>Lays its children out left to right in Controls order, centred in its height.</summary>
    Public Class StackPanel
        Inherits Panel
        Implements ISupportInitialize

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim x As Integer = Padding.Left
            For Each c As Control In Controls
                If Not c.Visible Then Continue For
                x += c.Margin.Left
                c.Location = New Point(x, Math.Max(0, (ClientSize.Height - c.Height) \ 2))
                x += c.Width + c.Margin.Right
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace Global.DevExpress.Utils.Drawing
    Public Module BorderPainter
        ''' <summary>Draws a one-pixel border round a control's client area.</summary>
        Public Sub DrawBorder(g As Graphics, c As Control)
            ControlPaint.DrawBorder(g, c.ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub
    End Module
End Namespace
