<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsultSearch
    Inherits DevComponents.DotNetBar.OfficeForm

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsultSearch))
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.opt_Complete = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.opt_notComplete = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btn_Exit = New DevComponents.DotNetBar.ButtonX()
        Me.sgc_ConsultationList = New DevComponents.DotNetBar.SuperGrid.SuperGridControl()
        Me.PanelEx1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelEx1
        '
        Me.PanelEx1.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelEx1.Controls.Add(Me.LabelX1)
        Me.PanelEx1.Controls.Add(Me.opt_Complete)
        Me.PanelEx1.Controls.Add(Me.opt_notComplete)
        Me.PanelEx1.Controls.Add(Me.btn_Exit)
        Me.PanelEx1.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx1.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(559, 37)
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx1.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx1.Style.GradientAngle = 90
        Me.PanelEx1.TabIndex = 4
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX1.FontBold = True
        Me.LabelX1.Location = New System.Drawing.Point(7, 5)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(224, 28)
        Me.LabelX1.TabIndex = 30
        Me.LabelX1.Text = "Consultation 조회...."
        '
        'opt_Complete
        '
        Me.opt_Complete.AutoSize = True
        Me.opt_Complete.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.opt_Complete.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.opt_Complete.Location = New System.Drawing.Point(416, 15)
        Me.opt_Complete.Name = "opt_Complete"
        Me.opt_Complete.Size = New System.Drawing.Size(51, 18)
        Me.opt_Complete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.opt_Complete.TabIndex = 29
        Me.opt_Complete.Text = "완료"
        '
        'opt_notComplete
        '
        Me.opt_notComplete.AutoSize = True
        Me.opt_notComplete.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.opt_notComplete.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.opt_notComplete.Checked = True
        Me.opt_notComplete.CheckState = System.Windows.Forms.CheckState.Checked
        Me.opt_notComplete.CheckValue = "Y"
        Me.opt_notComplete.Location = New System.Drawing.Point(347, 15)
        Me.opt_notComplete.Name = "opt_notComplete"
        Me.opt_notComplete.Size = New System.Drawing.Size(64, 18)
        Me.opt_notComplete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.opt_notComplete.TabIndex = 29
        Me.opt_notComplete.Text = "미완료"
        '
        'btn_Exit
        '
        Me.btn_Exit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Exit.BackColor = System.Drawing.Color.Blue
        Me.btn_Exit.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btn_Exit.Location = New System.Drawing.Point(474, 3)
        Me.btn_Exit.Name = "btn_Exit"
        Me.btn_Exit.Size = New System.Drawing.Size(80, 30)
        Me.btn_Exit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Exit.Symbol = ChrW(&HF011)
        Me.btn_Exit.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn_Exit.SymbolSize = 15.0!
        Me.btn_Exit.TabIndex = 28
        Me.btn_Exit.Text = "종료"
        '
        'sgc_ConsultationList
        '
        Me.sgc_ConsultationList.Dock = System.Windows.Forms.DockStyle.Fill
        '
        '
        '
        Me.sgc_ConsultationList.FilterExprColors.SysFunction = System.Drawing.Color.DarkRed
        Me.sgc_ConsultationList.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.sgc_ConsultationList.Location = New System.Drawing.Point(0, 37)
        Me.sgc_ConsultationList.Name = "sgc_ConsultationList"
        Me.sgc_ConsultationList.Size = New System.Drawing.Size(559, 601)
        Me.sgc_ConsultationList.TabIndex = 5
        Me.sgc_ConsultationList.Text = "SuperGridControl1"
        '
        'frmConsultSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(559, 638)
        Me.Controls.Add(Me.sgc_ConsultationList)
        Me.Controls.Add(Me.PanelEx1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(575, 676)
        Me.Name = "frmConsultSearch"
        Me.Text = "Consultation 조회"
        Me.PanelEx1.ResumeLayout(False)
        Me.PanelEx1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents btn_Exit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents sgc_ConsultationList As DevComponents.DotNetBar.SuperGrid.SuperGridControl
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents opt_Complete As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents opt_notComplete As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
