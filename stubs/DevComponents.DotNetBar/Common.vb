' Stand-in for the DotNetBar controls: enums, style holders, the form, panel, label, line, splitter,
' text box, combo box and check box (WinForms controls plus the properties the designers set).
Namespace Global.DevComponents.DotNetBar
    Public Enum eDotNetBarStyle : Office2007 : StyleManagerControlled : End Enum
    Public Enum eColorSchemePart : PanelBackground : PanelBackground2 : PanelBorder : PanelText : BarBackground : BarBackground2 : BarDockedBorder : ItemText : ItemPressedBackground : ItemPressedBackground2 : End Enum
    Public Enum eBorderType : None : SingleLine : End Enum
    Public Enum eStyleBorderType : None : Solid : End Enum
    Public Enum eCornerType : Square : End Enum
    Public Enum eButtonColor : Flat : End Enum
    Public Enum eShortcut : None : AltDown : End Enum
    Public Enum eItemAlignment : Near : Far : End Enum
    Public Enum eCheckBoxStyle : CheckBox : RadioButton : End Enum
    Public Enum eSuperTabStyle : OneNote2007 : End Enum
    Public Enum eSplitterStyle : Office2007 : End Enum
    Public Enum eDockSide : Top : Document : End Enum

    ''' <summary>Look settings of an element (kept, not drawn).</summary>
    Public Class ElementStyle
        Public Property [Class] As String
        Public Property CornerType As eCornerType
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BackColorGradientAngle As Integer
        Public Property BorderTop As eStyleBorderType
        Public Property BorderTopColorSchemePart As eColorSchemePart
        Public Property BorderTopWidth As Integer
    End Class

    Public Class ColorEx
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    ''' <summary>Style of a PanelEx; Border = SingleLine draws a frame.</summary>
    Public Class ItemStyle
        Public Property Alignment As StringAlignment
        Public ReadOnly Property BackColor1 As New ColorEx
        Public ReadOnly Property BackColor2 As New ColorEx
        Public ReadOnly Property BorderColor As New ColorEx
        Public ReadOnly Property ForeColor As New ColorEx
        Public Property Border As eBorderType
        Public Property GradientAngle As Integer
    End Class

    Public Class OfficeForm
        Inherits Form
        ''' <summary>
        ''' EnableGlass is only stored here, and the form draws as a plain WinForms Form, whereas
        ''' the DotNetBar OfficeForm uses this setting to turn glass on or off.
        ''' </summary>
        Public Property EnableGlass As Boolean
    End Class

    Public Class PanelEx
        Inherits Panel
        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DisabledBackColor As Color
        Public ReadOnly Property Style As New ItemStyle

        Public Sub New()
            ResizeRedraw = True
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Style.Border = eBorderType.SingleLine Then e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
        End Sub
    End Class

    Public Class LabelX
        Inherits Label
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        ''' <summary>
        ''' Symbol, SymbolColor and SymbolSize are only stored and never drawn in this stub, whereas
        ''' the DotNetBar LabelX draws the symbol next to its text.
        ''' </summary>
        Public Property Symbol As String
        Public Property SymbolColor As Color
        Public Property SymbolSize As Single

        Public Sub New()
            TextAlign = ContentAlignment.MiddleLeft
        End Sub

        Public Property FontBold As Boolean
            Get
                Return Font.Bold
            End Get
            Set(value As Boolean)
                Font = New Font(Font, If(value, Font.Style Or FontStyle.Bold, Font.Style And Not FontStyle.Bold))
            End Set
        End Property
    End Class

    ''' <summary>A splitter bar; its colour settings are kept, not drawn.</summary>
    Public Class ExpandableSplitter
        Inherits Splitter
        Public Property Style As eSplitterStyle
        Public Property BackColor2 As Color
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property ExpandFillColor As Color
        Public Property ExpandFillColorSchemePart As eColorSchemePart
        Public Property ExpandLineColor As Color
        Public Property ExpandLineColorSchemePart As eColorSchemePart
        Public Property GripDarkColor As Color
        Public Property GripDarkColorSchemePart As eColorSchemePart
        Public Property GripLightColor As Color
        Public Property GripLightColorSchemePart As eColorSchemePart
        Public Property HotBackColor As Color
        Public Property HotBackColorSchemePart As eColorSchemePart
        Public Property HotBackColor2 As Color
        Public Property HotBackColor2SchemePart As eColorSchemePart
        Public Property HotExpandFillColor As Color
        Public Property HotExpandFillColorSchemePart As eColorSchemePart
        Public Property HotExpandLineColor As Color
        Public Property HotExpandLineColorSchemePart As eColorSchemePart
        Public Property HotGripDarkColor As Color
        Public Property HotGripDarkColorSchemePart As eColorSchemePart
        Public Property HotGripLightColor As Color
        Public Property HotGripLightColorSchemePart As eColorSchemePart
    End Class
End Namespace

Namespace Global.DevComponents.DotNetBar.Controls
    ''' <summary>A horizontal or vertical line through the middle of the control.</summary>
    Public Class Line
        Inherits Control
        Private mVertical As Boolean

        Public Sub New()
            ResizeRedraw = True
        End Sub

        Public Property VerticalLine As Boolean
            Get
                Return mVertical
            End Get
            Set(value As Boolean)
                mVertical = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If mVertical Then
                e.Graphics.DrawLine(SystemPens.ControlDark, Width \ 2, 0, Width \ 2, Height)
            Else
                e.Graphics.DrawLine(SystemPens.ControlDark, 0, Height \ 2, Width, Height \ 2)
            End If
        End Sub
    End Class

    Public Class TextBoxX
        Inherits TextBox
        Public ReadOnly Property Border As New ElementStyle
        ''' <summary>
        ''' PreventEnterBeep and WatermarkText are only stored in this stub, so an empty box shows
        ''' no watermark text, unlike the DotNetBar TextBoxX, which draws the watermark while the
        ''' box is empty.
        ''' </summary>
        Public Property PreventEnterBeep As Boolean
        Public Property WatermarkText As String
    End Class

    ''' <summary>A ComboBox; the designer's owner-draw mode is kept as a setting, the list draws as usual.</summary>
    Public Class ComboBoxEx
        Inherits ComboBox
        Public Property Style As eDotNetBarStyle
        Public Shadows Property DrawMode As DrawMode
    End Class

    ''' <summary>
    ''' A check box. With CheckBoxStyle = RadioButton a click always checks it and checking it
    ''' clears the other radio-style CheckBoxX in the same parent. Click comes after the change.
    ''' </summary>
    Public Class CheckBoxX
        Inherits CheckBox
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property CheckBoxStyle As eCheckBoxStyle
        Public Property CheckValue As Object
        Public Property Style As eDotNetBarStyle
        Public Event CheckValueChanged As EventHandler

        Public Sub New()
            AutoCheck = False
        End Sub

        Public Property TextColor As Color
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            Checked = CheckBoxStyle = eCheckBoxStyle.RadioButton OrElse Not Checked
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            If Checked AndAlso CheckBoxStyle = eCheckBoxStyle.RadioButton AndAlso Parent IsNot Nothing Then
                For Each c As Control In Parent.Controls
                    Dim x = TryCast(c, CheckBoxX)
                    If x IsNot Nothing AndAlso x IsNot Me AndAlso x.CheckBoxStyle = eCheckBoxStyle.RadioButton Then x.Checked = False
                Next
            End If
            MyBase.OnCheckedChanged(e)
            RaiseEvent CheckValueChanged(Me, e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If CheckBoxStyle <> eCheckBoxStyle.RadioButton Then MyBase.OnPaint(e) : Return
            ' Radio look: a round mark and the text.
            e.Graphics.Clear(If(BackColor.A = 255, BackColor, SystemColors.Control))
            Dim y = (Height - 13) \ 2
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            e.Graphics.FillEllipse(SystemBrushes.Window, 1, y, 12, 12)
            e.Graphics.DrawEllipse(SystemPens.ControlDarkDark, 1, y, 12, 12)
            If Checked Then e.Graphics.FillEllipse(SystemBrushes.ControlText, 4, y + 3, 6, 6)
            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(16, 0, Width - 16, Height), If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub
    End Class
End Namespace
