Partial Class frmConsult
    Inherits DevComponents.DotNetBar.OfficeForm

    'NOTE: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ScrollBarRenderer3 As FarPoint.Win.Spread.FlatScrollBarRenderer = New FarPoint.Win.Spread.FlatScrollBarRenderer()
        Dim ScrollBarRenderer4 As FarPoint.Win.Spread.FlatScrollBarRenderer = New FarPoint.Win.Spread.FlatScrollBarRenderer()
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType30 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType31 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType32 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType33 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType34 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType35 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType36 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType37 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType38 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType39 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType40 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType41 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsult))
        Me.pnlTitle = New DevComponents.DotNetBar.PanelEx()
        Me.StackPanel1 = New DevExpress.Utils.Layout.StackPanel()
        Me.YmdLabel = New DevComponents.DotNetBar.LabelX()
        Me.dteSymd = New DevExpressLib.Controls.DateEditEx()
        Me.dteEymd = New DevExpressLib.Controls.DateEditEx()
        Me.chkAll = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmdSearch = New DevComponents.DotNetBar.ButtonX()
        Me.cmdList = New DevComponents.DotNetBar.ButtonX()
        Me.cmdListPrint = New DevComponents.DotNetBar.ButtonItem()
        Me.cmdListExcel = New DevComponents.DotNetBar.ButtonItem()
        Me.cmdBatchSave = New DevComponents.DotNetBar.ButtonX()
        Me.cmdSave = New DevComponents.DotNetBar.ButtonX()
        Me.cmdCancel = New DevComponents.DotNetBar.ButtonX()
        Me.cmdExit = New DevComponents.DotNetBar.ButtonX()
        Me.cmdConsultPeriod = New DevComponents.DotNetBar.ButtonItem()
        Me.ChkEndYmdLock = New DevComponents.DotNetBar.CheckBoxItem()
        Me.cmdDelete = New DevComponents.DotNetBar.ButtonX()
        Me.cmdPrint = New DevComponents.DotNetBar.ButtonX()
        Me.pnl_List = New DevComponents.DotNetBar.PanelEx()
        Me.pnl_Consult = New DevComponents.DotNetBar.PanelEx()
        Me.sprList = New FarPoint.Win.Spread.FpSpread()
        Me.sprList_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnlHistory = New DevComponents.DotNetBar.PanelEx()
        Me.chkHistoryAll = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX14 = New DevComponents.DotNetBar.LabelX()
        Me.sprHistory = New FarPoint.Win.Spread.FpSpread()
        Me.sprHistory_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabList = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItem1 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItem3 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItem2 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SeekPanel = New DevComponents.DotNetBar.PanelEx()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.dtpEndymd = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.txtSeek = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblList = New DevComponents.DotNetBar.LabelX()
        Me.pnl_Batch = New DevComponents.DotNetBar.PanelEx()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.PanelEx3 = New DevComponents.DotNetBar.PanelEx()
        Me.pnlConsultation = New DevComponents.DotNetBar.PanelEx()
        Me.txtConsult = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.barConsultation = New DevComponents.DotNetBar.Bar()
        Me.dtpConETime = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.ConsultDateLabel = New DevExpress.XtraEditors.LabelControl()
        Me.btnENowTime = New DevExpress.XtraEditors.SimpleButton()
        Me.dtpETime = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.LabelX18 = New DevComponents.DotNetBar.LabelX()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.cmdCCodeSeek = New DevComponents.DotNetBar.ButtonItem()
        Me.cmdCCodeAdd = New DevComponents.DotNetBar.ButtonItem()
        Me.pnlRequest = New DevComponents.DotNetBar.PanelEx()
        Me.txtRequest = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.barRequest = New DevComponents.DotNetBar.Bar()
        Me.btnSNowTime = New DevExpress.XtraEditors.SimpleButton()
        Me.dtpSTime = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.LabelX17 = New DevComponents.DotNetBar.LabelX()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.cmdRCodeSeek = New DevComponents.DotNetBar.ButtonItem()
        Me.cmdRCodeAdd = New DevComponents.DotNetBar.ButtonItem()
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.pnlConsult = New DevComponents.DotNetBar.PanelEx()
        Me.chkEndYmdEnable = New DevExpress.XtraEditors.CheckEdit()
        Me.chkEmergency = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX()
        Me.cmbEnd = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.EndDateInput = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.StartDateInput = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.cmbGubun = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbToJinchal = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFromJinchal = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToTypeCombo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFromYuhyung = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pnlPatient = New DevComponents.DotNetBar.PanelEx()
        Me.cmdSeek = New DevComponents.DotNetBar.ButtonX()
        Me.lblChart = New DevComponents.DotNetBar.LabelX()
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX()
        Me.lblBsCode = New DevComponents.DotNetBar.LabelX()
        Me.lblSexAge = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.lblSuname = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.pdlgConsult = New System.Windows.Forms.PrintDialog()
        Me.sdlgConsult = New System.Windows.Forms.SaveFileDialog()
        Me.ctmsSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelect전체선택 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelect전체선택취소 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSelect선택 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelect선택취소 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSelect타유형협진선택 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelect정신과협진선택 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelect양한방협진선택 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelect일반협진선택 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmi열람요청 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlTitle.SuspendLayout()
        CType(Me.StackPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StackPanel1.SuspendLayout()
        Me.pnl_List.SuspendLayout()
        Me.pnl_Consult.SuspendLayout()
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHistory.SuspendLayout()
        CType(Me.sprHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprHistory_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabList.SuspendLayout()
        Me.SeekPanel.SuspendLayout()
        CType(Me.dtpEndymd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Batch.SuspendLayout()
        Me.PanelEx3.SuspendLayout()
        Me.pnlConsultation.SuspendLayout()
        CType(Me.barConsultation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.barConsultation.SuspendLayout()
        CType(Me.dtpConETime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpETime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRequest.SuspendLayout()
        CType(Me.barRequest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.barRequest.SuspendLayout()
        CType(Me.dtpSTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlConsult.SuspendLayout()
        CType(Me.chkEndYmdEnable.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkEmergency.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndDateInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDateInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPatient.SuspendLayout()
        Me.ctmsSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitle
        '
        Me.pnlTitle.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlTitle.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlTitle.Controls.Add(Me.StackPanel1)
        Me.pnlTitle.Controls.Add(Me.cmdList)
        Me.pnlTitle.Controls.Add(Me.cmdBatchSave)
        Me.pnlTitle.Controls.Add(Me.cmdSave)
        Me.pnlTitle.Controls.Add(Me.cmdCancel)
        Me.pnlTitle.Controls.Add(Me.cmdExit)
        Me.pnlTitle.Controls.Add(Me.cmdDelete)
        Me.pnlTitle.Controls.Add(Me.cmdPrint)
        Me.pnlTitle.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(1264, 38)
        Me.pnlTitle.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlTitle.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlTitle.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlTitle.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlTitle.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlTitle.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlTitle.Style.GradientAngle = 90
        Me.pnlTitle.TabIndex = 0
        '
        'StackPanel1
        '
        Me.StackPanel1.Controls.Add(Me.YmdLabel)
        Me.StackPanel1.Controls.Add(Me.dteSymd)
        Me.StackPanel1.Controls.Add(Me.dteEymd)
        Me.StackPanel1.Controls.Add(Me.chkAll)
        Me.StackPanel1.Controls.Add(Me.cmdSearch)
        Me.StackPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.StackPanel1.Location = New System.Drawing.Point(0, 0)
        Me.StackPanel1.Name = "StackPanel1"
        Me.StackPanel1.Size = New System.Drawing.Size(553, 38)
        Me.StackPanel1.TabIndex = 121
        '
        'YmdLabel
        '
        Me.YmdLabel.AutoSize = True
        Me.YmdLabel.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.YmdLabel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.YmdLabel.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.YmdLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.YmdLabel.Location = New System.Drawing.Point(3, 10)
        Me.YmdLabel.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.YmdLabel.Name = "YmdLabel"
        Me.YmdLabel.Size = New System.Drawing.Size(79, 18)
        Me.YmdLabel.Symbol = ChrW(&HF0DA)
        Me.YmdLabel.SymbolSize = 10.0!
        Me.YmdLabel.TabIndex = 119
        Me.YmdLabel.Text = "조회기간"
        '
        'dteSymd
        '
        Me.dteSymd.AllowNullInput = True
        Me.dteSymd.DateTime = New Date(CType(0, Long))
        Me.dteSymd.Location = New System.Drawing.Point(83, 8)
        Me.dteSymd.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.dteSymd.Name = "dteSymd"
        Me.dteSymd.ShowTodayButton = True
        Me.dteSymd.Size = New System.Drawing.Size(127, 22)
        Me.dteSymd.TabIndex = 24
        Me.dteSymd.Value = New Date(CType(0, Long))
        '
        'dteEymd
        '
        Me.dteEymd.AllowNullInput = True
        Me.dteEymd.DateTime = New Date(CType(0, Long))
        Me.dteEymd.Location = New System.Drawing.Point(212, 8)
        Me.dteEymd.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.dteEymd.Name = "dteEymd"
        Me.dteEymd.ShowTodayButton = True
        Me.dteEymd.Size = New System.Drawing.Size(127, 22)
        Me.dteEymd.TabIndex = 120
        Me.dteEymd.Value = New Date(CType(0, Long))
        '
        'chkAll
        '
        '
        '
        '
        Me.chkAll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAll.Location = New System.Drawing.Point(343, 9)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(93, 19)
        Me.chkAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkAll.TabIndex = 120
        Me.chkAll.Text = "진료실전체"
        '
        'cmdSearch
        '
        Me.cmdSearch.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdSearch.BackColor = System.Drawing.Color.Blue
        Me.cmdSearch.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.cmdSearch.Location = New System.Drawing.Point(442, 8)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(74, 22)
        Me.cmdSearch.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdSearch.Symbol = ChrW(&HF002)
        Me.cmdSearch.SymbolColor = System.Drawing.Color.DodgerBlue
        Me.cmdSearch.SymbolSize = 12.0!
        Me.cmdSearch.TabIndex = 29
        Me.cmdSearch.Text = "조회(&V)"
        Me.cmdSearch.Visible = False
        '
        'cmdList
        '
        Me.cmdList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdList.BackColor = System.Drawing.Color.Blue
        Me.cmdList.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.cmdList.Location = New System.Drawing.Point(1080, 4)
        Me.cmdList.Name = "cmdList"
        Me.cmdList.Size = New System.Drawing.Size(90, 30)
        Me.cmdList.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdList.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmdListPrint, Me.cmdListExcel})
        Me.cmdList.Symbol = ChrW(&HF022)
        Me.cmdList.SymbolSize = 15.0!
        Me.cmdList.TabIndex = 30
        Me.cmdList.Text = "명단(&L)"
        '
        'cmdListPrint
        '
        Me.cmdListPrint.GlobalItem = False
        Me.cmdListPrint.Name = "cmdListPrint"
        Me.cmdListPrint.Text = "명단출력"
        '
        'cmdListExcel
        '
        Me.cmdListExcel.GlobalItem = False
        Me.cmdListExcel.Name = "cmdListExcel"
        Me.cmdListExcel.Text = "명단엑셀저장"
        '
        'cmdBatchSave
        '
        Me.cmdBatchSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdBatchSave.BackColor = System.Drawing.Color.Blue
        Me.cmdBatchSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.cmdBatchSave.Location = New System.Drawing.Point(664, 4)
        Me.cmdBatchSave.Name = "cmdBatchSave"
        Me.cmdBatchSave.Size = New System.Drawing.Size(91, 30)
        Me.cmdBatchSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdBatchSave.Symbol = ChrW(&HF0C7)
        Me.cmdBatchSave.SymbolColor = System.Drawing.Color.RoyalBlue
        Me.cmdBatchSave.SymbolSize = 15.0!
        Me.cmdBatchSave.TabIndex = 25
        Me.cmdBatchSave.Text = "일괄저장"
        '
        'cmdSave
        '
        Me.cmdSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdSave.BackColor = System.Drawing.Color.Blue
        Me.cmdSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.cmdSave.Location = New System.Drawing.Point(756, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(80, 30)
        Me.cmdSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdSave.Symbol = ChrW(&HF0C7)
        Me.cmdSave.SymbolColor = System.Drawing.Color.DarkBlue
        Me.cmdSave.SymbolSize = 15.0!
        Me.cmdSave.TabIndex = 25
        Me.cmdSave.Text = "저장(&S)"
        '
        'cmdCancel
        '
        Me.cmdCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdCancel.BackColor = System.Drawing.Color.Blue
        Me.cmdCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.cmdCancel.Location = New System.Drawing.Point(918, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 30)
        Me.cmdCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdCancel.Symbol = ChrW(&HF01E)
        Me.cmdCancel.SymbolColor = System.Drawing.Color.Black
        Me.cmdCancel.SymbolSize = 15.0!
        Me.cmdCancel.TabIndex = 24
        Me.cmdCancel.Text = "취소(&C)"
        '
        'cmdExit
        '
        Me.cmdExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdExit.BackColor = System.Drawing.Color.Blue
        Me.cmdExit.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.cmdExit.Location = New System.Drawing.Point(1171, 4)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(88, 30)
        Me.cmdExit.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdExit.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmdConsultPeriod, Me.ChkEndYmdLock})
        Me.cmdExit.Symbol = ChrW(&HF011)
        Me.cmdExit.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdExit.SymbolSize = 15.0!
        Me.cmdExit.TabIndex = 28
        Me.cmdExit.Text = "종료(&X)"
        '
        'cmdConsultPeriod
        '
        Me.cmdConsultPeriod.GlobalItem = False
        Me.cmdConsultPeriod.Name = "cmdConsultPeriod"
        Me.cmdConsultPeriod.Text = "의뢰기간설정"
        '
        'ChkEndYmdLock
        '
        Me.ChkEndYmdLock.GlobalItem = False
        Me.ChkEndYmdLock.Name = "ChkEndYmdLock"
        Me.ChkEndYmdLock.Text = "의뢰종료일자잠금"
        '
        'cmdDelete
        '
        Me.cmdDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdDelete.BackColor = System.Drawing.Color.Blue
        Me.cmdDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.cmdDelete.Location = New System.Drawing.Point(837, 4)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(80, 30)
        Me.cmdDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdDelete.Symbol = ChrW(&HF014)
        Me.cmdDelete.SymbolSize = 15.0!
        Me.cmdDelete.TabIndex = 27
        Me.cmdDelete.Text = "삭제(&D)"
        '
        'cmdPrint
        '
        Me.cmdPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdPrint.BackColor = System.Drawing.Color.Blue
        Me.cmdPrint.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.cmdPrint.Location = New System.Drawing.Point(999, 4)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 30)
        Me.cmdPrint.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdPrint.Symbol = ChrW(&HF02F)
        Me.cmdPrint.SymbolSize = 15.0!
        Me.cmdPrint.TabIndex = 27
        Me.cmdPrint.Text = "출력(&P)"
        '
        'pnl_List
        '
        Me.pnl_List.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnl_List.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnl_List.Controls.Add(Me.pnl_Consult)
        Me.pnl_List.Controls.Add(Me.pnl_Batch)
        Me.pnl_List.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnl_List.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_List.Location = New System.Drawing.Point(0, 38)
        Me.pnl_List.Name = "pnl_List"
        Me.pnl_List.Size = New System.Drawing.Size(610, 824)
        Me.pnl_List.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnl_List.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnl_List.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnl_List.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnl_List.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnl_List.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnl_List.Style.GradientAngle = 90
        Me.pnl_List.TabIndex = 4
        Me.pnl_List.Text = "PanelEx2"
        '
        'pnl_Consult
        '
        Me.pnl_Consult.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnl_Consult.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnl_Consult.Controls.Add(Me.sprList)
        Me.pnl_Consult.Controls.Add(Me.pnlHistory)
        Me.pnl_Consult.Controls.Add(Me.sprHistory)
        Me.pnl_Consult.Controls.Add(Me.tabList)
        Me.pnl_Consult.Controls.Add(Me.SeekPanel)
        Me.pnl_Consult.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnl_Consult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Consult.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Consult.Name = "pnl_Consult"
        Me.pnl_Consult.Size = New System.Drawing.Size(610, 824)
        Me.pnl_Consult.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnl_Consult.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnl_Consult.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnl_Consult.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnl_Consult.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnl_Consult.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnl_Consult.Style.GradientAngle = 90
        Me.pnl_Consult.TabIndex = 4
        Me.pnl_Consult.Text = "PanelEx2"
        '
        'sprList
        '
        Me.sprList.AccessibleDescription = "sprList, Sheet1, Row 0, Column 0"
        Me.sprList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprList.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprList.HorizontalScrollBar.Name = ""
        ScrollBarRenderer3.ArrowColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer))
        ScrollBarRenderer3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        ScrollBarRenderer3.BorderActiveColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        ScrollBarRenderer3.TrackBarBackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.sprList.HorizontalScrollBar.Renderer = ScrollBarRenderer3
        Me.sprList.Location = New System.Drawing.Point(0, 56)
        Me.sprList.Name = "sprList"
        Me.sprList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprList_Sheet1})
        Me.sprList.Size = New System.Drawing.Size(610, 518)
        Me.sprList.TabIndex = 17
        Me.sprList.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprList.VerticalScrollBar.Name = ""
        ScrollBarRenderer4.ArrowColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer))
        ScrollBarRenderer4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        ScrollBarRenderer4.BorderActiveColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        ScrollBarRenderer4.TrackBarBackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.sprList.VerticalScrollBar.Renderer = ScrollBarRenderer4
        '
        'sprList_Sheet1
        '
        Me.sprList_Sheet1.Reset()
        Me.sprList_Sheet1.SheetName = "Sheet1"
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprList_Sheet1.ColumnCount = 21
        Me.sprList_Sheet1.Cells.Get(28, 11).Value = " "
        Me.sprList_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooter.DefaultStyle.Locked = False
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[Default]
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.Locked = False
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[Default]
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "선택"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "차트번호"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "유형"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "수진자명"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "성"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "나이"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 6).Tag = "입원일자"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "입원일자"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 7).Tag = "진료실"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "진료실"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 8).Tag = "시작일자"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "시작일자"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 9).TabStop = True
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 9).Tag = "종료일자"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "종료일자"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 10).Tag = "병실"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "병실"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 11).TabStop = True
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 11).Tag = "의뢰진료실"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "의뢰진료실"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 12).Tag = "Reason"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 12).Value = "Reason For Request"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 13).Tag = "Reason"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 13).Value = "Consultation"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 14).Value = "의뢰시간"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 15).Value = "답변시간"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 16).Value = "소요시간"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 17).Tag = "사업"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 17).Value = "사업"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 18).Tag = "외입"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 18).Value = "외입"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 19).Tag = "유형"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 19).Value = "유형"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 20).Tag = "Auto"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 20).Value = "Auto"
        Me.sprList_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.sprList_Sheet1.Columns.Get(0).CellType = CheckBoxCellType2
        Me.sprList_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(0).Label = "선택"
        Me.sprList_Sheet1.Columns.Get(0).Tag = "선택"
        Me.sprList_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(0).Width = 32.0!
        Me.sprList_Sheet1.Columns.Get(1).CellType = TextCellType13
        Me.sprList_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(1).Label = "차트번호"
        Me.sprList_Sheet1.Columns.Get(1).Locked = True
        Me.sprList_Sheet1.Columns.Get(1).Tag = "차트번호"
        Me.sprList_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(1).Width = 66.0!
        Me.sprList_Sheet1.Columns.Get(2).CellType = TextCellType14
        Me.sprList_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(2).Label = "유형"
        Me.sprList_Sheet1.Columns.Get(2).Locked = True
        Me.sprList_Sheet1.Columns.Get(2).Tag = "유형"
        Me.sprList_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(2).Width = 32.0!
        Me.sprList_Sheet1.Columns.Get(3).CellType = TextCellType15
        Me.sprList_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(3).Label = "수진자명"
        Me.sprList_Sheet1.Columns.Get(3).Locked = True
        Me.sprList_Sheet1.Columns.Get(3).Tag = "수진자명"
        Me.sprList_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(3).Width = 73.0!
        Me.sprList_Sheet1.Columns.Get(4).CellType = TextCellType16
        Me.sprList_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(4).Label = "성"
        Me.sprList_Sheet1.Columns.Get(4).Locked = True
        Me.sprList_Sheet1.Columns.Get(4).Tag = "성"
        Me.sprList_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(4).Width = 27.0!
        Me.sprList_Sheet1.Columns.Get(5).CellType = TextCellType17
        Me.sprList_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(5).Label = "나이"
        Me.sprList_Sheet1.Columns.Get(5).Locked = True
        Me.sprList_Sheet1.Columns.Get(5).Tag = "나이"
        Me.sprList_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(5).Width = 39.0!
        Me.sprList_Sheet1.Columns.Get(6).CellType = TextCellType18
        Me.sprList_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(6).Label = "입원일자"
        Me.sprList_Sheet1.Columns.Get(6).Locked = True
        Me.sprList_Sheet1.Columns.Get(6).Tag = "입원일자"
        Me.sprList_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(6).Width = 75.0!
        Me.sprList_Sheet1.Columns.Get(7).CellType = TextCellType19
        Me.sprList_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(7).Label = "진료실"
        Me.sprList_Sheet1.Columns.Get(7).Locked = True
        Me.sprList_Sheet1.Columns.Get(7).Tag = "진료실"
        Me.sprList_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(7).Width = 84.0!
        Me.sprList_Sheet1.Columns.Get(8).CellType = TextCellType20
        Me.sprList_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(8).Label = "시작일자"
        Me.sprList_Sheet1.Columns.Get(8).Locked = True
        Me.sprList_Sheet1.Columns.Get(8).Tag = "시작일자"
        Me.sprList_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(8).Width = 75.0!
        Me.sprList_Sheet1.Columns.Get(9).CellType = TextCellType21
        Me.sprList_Sheet1.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(9).Label = "종료일자"
        Me.sprList_Sheet1.Columns.Get(9).Locked = True
        Me.sprList_Sheet1.Columns.Get(9).Tag = "종료일자"
        Me.sprList_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(9).Width = 75.0!
        Me.sprList_Sheet1.Columns.Get(10).CellType = TextCellType22
        Me.sprList_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(10).Label = "병실"
        Me.sprList_Sheet1.Columns.Get(10).Locked = True
        Me.sprList_Sheet1.Columns.Get(10).Tag = "병실"
        Me.sprList_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(10).Width = 83.0!
        Me.sprList_Sheet1.Columns.Get(11).CellType = TextCellType23
        Me.sprList_Sheet1.Columns.Get(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(11).Label = "의뢰진료실"
        Me.sprList_Sheet1.Columns.Get(11).Locked = True
        Me.sprList_Sheet1.Columns.Get(11).Tag = "의뢰진료실"
        Me.sprList_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(11).Width = 84.0!
        TextCellType24.Multiline = True
        TextCellType24.WordWrap = True
        Me.sprList_Sheet1.Columns.Get(12).CellType = TextCellType24
        Me.sprList_Sheet1.Columns.Get(12).Label = "Reason For Request"
        Me.sprList_Sheet1.Columns.Get(12).Locked = True
        Me.sprList_Sheet1.Columns.Get(12).Tag = "Reason"
        Me.sprList_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(12).Width = 255.0!
        TextCellType25.Multiline = True
        TextCellType25.WordWrap = True
        Me.sprList_Sheet1.Columns.Get(13).CellType = TextCellType25
        Me.sprList_Sheet1.Columns.Get(13).Label = "Consultation"
        Me.sprList_Sheet1.Columns.Get(13).Tag = "Consultation"
        Me.sprList_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(13).Width = 255.0!
        Me.sprList_Sheet1.Columns.Get(14).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(14).Label = "의뢰시간"
        Me.sprList_Sheet1.Columns.Get(14).Tag = "의뢰시간"
        Me.sprList_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(14).Width = 75.0!
        Me.sprList_Sheet1.Columns.Get(15).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(15).Label = "답변시간"
        Me.sprList_Sheet1.Columns.Get(15).Tag = "답변시간"
        Me.sprList_Sheet1.Columns.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(15).Width = 75.0!
        Me.sprList_Sheet1.Columns.Get(16).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(16).Label = "소요시간"
        Me.sprList_Sheet1.Columns.Get(16).Tag = "소요시간"
        Me.sprList_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(16).Width = 75.0!
        Me.sprList_Sheet1.Columns.Get(17).CellType = TextCellType26
        Me.sprList_Sheet1.Columns.Get(17).Label = "사업"
        Me.sprList_Sheet1.Columns.Get(17).Locked = True
        Me.sprList_Sheet1.Columns.Get(17).Tag = "사업"
        Me.sprList_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(17).Width = 42.0!
        Me.sprList_Sheet1.Columns.Get(18).CellType = TextCellType27
        Me.sprList_Sheet1.Columns.Get(18).Label = "외입"
        Me.sprList_Sheet1.Columns.Get(18).Locked = True
        Me.sprList_Sheet1.Columns.Get(18).Tag = "외입"
        Me.sprList_Sheet1.Columns.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(18).Width = 42.0!
        Me.sprList_Sheet1.Columns.Get(19).CellType = TextCellType28
        Me.sprList_Sheet1.Columns.Get(19).Label = "유형"
        Me.sprList_Sheet1.Columns.Get(19).Locked = True
        Me.sprList_Sheet1.Columns.Get(19).Tag = "유형2"
        Me.sprList_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(19).Width = 42.0!
        Me.sprList_Sheet1.Columns.Get(20).CellType = TextCellType29
        Me.sprList_Sheet1.Columns.Get(20).Label = "Auto"
        Me.sprList_Sheet1.Columns.Get(20).Locked = True
        Me.sprList_Sheet1.Columns.Get(20).Tag = "Auto"
        Me.sprList_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(20).Width = 42.0!
        Me.sprList_Sheet1.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.DefaultStyle.Locked = False
        Me.sprList_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBar.DefaultStyle.Locked = False
        Me.sprList_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[Default]
        Me.sprList_Sheet1.FilterBarHeaderStyle.Locked = False
        Me.sprList_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.sprList_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[Default]
        Me.sprList_Sheet1.Protect = True
        Me.sprList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprList_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.sprList_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.SheetCornerStyle.Locked = False
        Me.sprList_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'pnlHistory
        '
        Me.pnlHistory.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlHistory.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlHistory.Controls.Add(Me.chkHistoryAll)
        Me.pnlHistory.Controls.Add(Me.LabelX14)
        Me.pnlHistory.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlHistory.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlHistory.Location = New System.Drawing.Point(0, 574)
        Me.pnlHistory.Name = "pnlHistory"
        Me.pnlHistory.Size = New System.Drawing.Size(610, 34)
        Me.pnlHistory.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlHistory.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlHistory.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlHistory.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlHistory.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlHistory.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlHistory.Style.GradientAngle = 90
        Me.pnlHistory.TabIndex = 16
        '
        'chkHistoryAll
        '
        '
        '
        '
        Me.chkHistoryAll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHistoryAll.Location = New System.Drawing.Point(220, 7)
        Me.chkHistoryAll.Name = "chkHistoryAll"
        Me.chkHistoryAll.Size = New System.Drawing.Size(151, 19)
        Me.chkHistoryAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkHistoryAll.TabIndex = 195
        Me.chkHistoryAll.Text = "과거력전체(완료포함)"
        Me.chkHistoryAll.TextColor = System.Drawing.Color.Blue
        '
        'LabelX14
        '
        '
        '
        '
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX14.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX14.Location = New System.Drawing.Point(9, 9)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(189, 16)
        Me.LabelX14.Symbol = ChrW(&HF00B)
        Me.LabelX14.SymbolColor = System.Drawing.Color.Blue
        Me.LabelX14.SymbolSize = 14.0!
        Me.LabelX14.TabIndex = 194
        Me.LabelX14.Text = "환자 과거내역"
        '
        'sprHistory
        '
        Me.sprHistory.AccessibleDescription = "sprHistory, Sheet1, Row 0, Column 0, "
        Me.sprHistory.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sprHistory.Location = New System.Drawing.Point(0, 608)
        Me.sprHistory.Name = "sprHistory"
        Me.sprHistory.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprHistory_Sheet1})
        Me.sprHistory.Size = New System.Drawing.Size(610, 216)
        Me.sprHistory.TabIndex = 12
        '
        'sprHistory_Sheet1
        '
        Me.sprHistory_Sheet1.Reset()
        Me.sprHistory_Sheet1.SheetName = "Sheet1"
        Me.sprHistory_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprHistory_Sheet1.ColumnCount = 12
        Me.sprHistory_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.ColumnFooter.DefaultStyle.Locked = False
        Me.sprHistory_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[Default]
        Me.sprHistory_Sheet1.ColumnFooterSheetCornerStyle.Locked = False
        Me.sprHistory_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.sprHistory_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[Default]
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 0).Tag = "입원일자"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "입원일자"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 1).Tag = "진료실"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "진료실"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 2).Tag = "시작일자"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "시작일자"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 3).TabStop = True
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 3).Tag = "종료일자"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "종료일자"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 4).Tag = "병실"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "병실"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 5).TabStop = True
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 5).Tag = "의뢰진료실"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "의뢰진료실"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 6).Tag = "Reason"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "Reason For Request"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 7).Tag = "Reason"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "Consultation"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 8).Tag = "사업"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "사업"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 9).Tag = "외입"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "외입"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 10).Tag = "유형"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "유형"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 11).Tag = "Auto"
        Me.sprHistory_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "Auto"
        Me.sprHistory_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.sprHistory_Sheet1.Columns.Get(0).CellType = TextCellType30
        Me.sprHistory_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprHistory_Sheet1.Columns.Get(0).Label = "입원일자"
        Me.sprHistory_Sheet1.Columns.Get(0).Locked = True
        Me.sprHistory_Sheet1.Columns.Get(0).Tag = "입원일자"
        Me.sprHistory_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprHistory_Sheet1.Columns.Get(0).Width = 75.0!
        Me.sprHistory_Sheet1.Columns.Get(1).CellType = TextCellType31
        Me.sprHistory_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprHistory_Sheet1.Columns.Get(1).Label = "진료실"
        Me.sprHistory_Sheet1.Columns.Get(1).Locked = True
        Me.sprHistory_Sheet1.Columns.Get(1).Tag = "진료실"
        Me.sprHistory_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprHistory_Sheet1.Columns.Get(1).Width = 84.0!
        Me.sprHistory_Sheet1.Columns.Get(2).CellType = TextCellType32
        Me.sprHistory_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprHistory_Sheet1.Columns.Get(2).Label = "시작일자"
        Me.sprHistory_Sheet1.Columns.Get(2).Locked = True
        Me.sprHistory_Sheet1.Columns.Get(2).Tag = "시작일자"
        Me.sprHistory_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprHistory_Sheet1.Columns.Get(2).Width = 75.0!
        Me.sprHistory_Sheet1.Columns.Get(3).CellType = TextCellType33
        Me.sprHistory_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprHistory_Sheet1.Columns.Get(3).Label = "종료일자"
        Me.sprHistory_Sheet1.Columns.Get(3).Locked = True
        Me.sprHistory_Sheet1.Columns.Get(3).Tag = "종료일자"
        Me.sprHistory_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprHistory_Sheet1.Columns.Get(3).Width = 75.0!
        Me.sprHistory_Sheet1.Columns.Get(4).CellType = TextCellType34
        Me.sprHistory_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprHistory_Sheet1.Columns.Get(4).Label = "병실"
        Me.sprHistory_Sheet1.Columns.Get(4).Locked = True
        Me.sprHistory_Sheet1.Columns.Get(4).Tag = "병실"
        Me.sprHistory_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprHistory_Sheet1.Columns.Get(4).Width = 83.0!
        Me.sprHistory_Sheet1.Columns.Get(5).CellType = TextCellType35
        Me.sprHistory_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprHistory_Sheet1.Columns.Get(5).Label = "의뢰진료실"
        Me.sprHistory_Sheet1.Columns.Get(5).Locked = True
        Me.sprHistory_Sheet1.Columns.Get(5).Tag = "의뢰진료실"
        Me.sprHistory_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprHistory_Sheet1.Columns.Get(5).Width = 84.0!
        TextCellType36.Multiline = True
        TextCellType36.WordWrap = True
        Me.sprHistory_Sheet1.Columns.Get(6).CellType = TextCellType36
        Me.sprHistory_Sheet1.Columns.Get(6).Label = "Reason For Request"
        Me.sprHistory_Sheet1.Columns.Get(6).Locked = True
        Me.sprHistory_Sheet1.Columns.Get(6).Tag = "Reason"
        Me.sprHistory_Sheet1.Columns.Get(6).Width = 255.0!
        TextCellType37.Multiline = True
        TextCellType37.WordWrap = True
        Me.sprHistory_Sheet1.Columns.Get(7).CellType = TextCellType37
        Me.sprHistory_Sheet1.Columns.Get(7).Label = "Consultation"
        Me.sprHistory_Sheet1.Columns.Get(7).Tag = "Consultation"
        Me.sprHistory_Sheet1.Columns.Get(7).Width = 255.0!
        Me.sprHistory_Sheet1.Columns.Get(8).CellType = TextCellType38
        Me.sprHistory_Sheet1.Columns.Get(8).Label = "사업"
        Me.sprHistory_Sheet1.Columns.Get(8).Locked = True
        Me.sprHistory_Sheet1.Columns.Get(8).Tag = "사업"
        Me.sprHistory_Sheet1.Columns.Get(8).Width = 42.0!
        Me.sprHistory_Sheet1.Columns.Get(9).CellType = TextCellType39
        Me.sprHistory_Sheet1.Columns.Get(9).Label = "외입"
        Me.sprHistory_Sheet1.Columns.Get(9).Locked = True
        Me.sprHistory_Sheet1.Columns.Get(9).Tag = "외입"
        Me.sprHistory_Sheet1.Columns.Get(9).Width = 42.0!
        Me.sprHistory_Sheet1.Columns.Get(10).CellType = TextCellType40
        Me.sprHistory_Sheet1.Columns.Get(10).Label = "유형"
        Me.sprHistory_Sheet1.Columns.Get(10).Locked = True
        Me.sprHistory_Sheet1.Columns.Get(10).Tag = "유형2"
        Me.sprHistory_Sheet1.Columns.Get(10).Width = 42.0!
        Me.sprHistory_Sheet1.Columns.Get(11).CellType = TextCellType41
        Me.sprHistory_Sheet1.Columns.Get(11).Label = "Auto"
        Me.sprHistory_Sheet1.Columns.Get(11).Locked = True
        Me.sprHistory_Sheet1.Columns.Get(11).Tag = "Auto"
        Me.sprHistory_Sheet1.Columns.Get(11).Width = 42.0!
        Me.sprHistory_Sheet1.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.DefaultStyle.Locked = False
        Me.sprHistory_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.FilterBar.DefaultStyle.Locked = False
        Me.sprHistory_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[Default]
        Me.sprHistory_Sheet1.FilterBarHeaderStyle.Locked = False
        Me.sprHistory_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.sprHistory_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[Default]
        Me.sprHistory_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprHistory_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.sprHistory_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprHistory_Sheet1.SheetCornerStyle.Locked = False
        Me.sprHistory_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprHistory_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tabList
        '
        '
        '
        '
        '
        '
        '
        Me.tabList.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.tabList.ControlBox.MenuBox.Name = ""
        Me.tabList.ControlBox.Name = ""
        Me.tabList.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tabList.ControlBox.MenuBox, Me.tabList.ControlBox.CloseBox})
        Me.tabList.Controls.Add(Me.SuperTabControlPanel1)
        Me.tabList.Controls.Add(Me.SuperTabControlPanel3)
        Me.tabList.Controls.Add(Me.SuperTabControlPanel2)
        Me.tabList.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabList.Location = New System.Drawing.Point(0, 34)
        Me.tabList.Name = "tabList"
        Me.tabList.ReorderTabsEnabled = True
        Me.tabList.SelectedTabFont = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tabList.SelectedTabIndex = 0
        Me.tabList.Size = New System.Drawing.Size(610, 22)
        Me.tabList.TabFont = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.tabList.TabIndex = 6
        Me.tabList.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabItem1, Me.SuperTabItem2, Me.SuperTabItem3})
        Me.tabList.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.OneNote2007
        Me.tabList.TabVerticalSpacing = 1
        Me.tabList.Text = "현재"
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel1.Location = New System.Drawing.Point(0, 30)
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.Size = New System.Drawing.Size(610, 0)
        Me.SuperTabControlPanel1.TabIndex = 1
        Me.SuperTabControlPanel1.TabItem = Me.SuperTabItem1
        '
        'SuperTabItem1
        '
        Me.SuperTabItem1.AttachedControl = Me.SuperTabControlPanel1
        Me.SuperTabItem1.GlobalItem = False
        Me.SuperTabItem1.Name = "SuperTabItem1"
        Me.SuperTabItem1.Text = "현재"
        '
        'SuperTabControlPanel3
        '
        Me.SuperTabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel3.Location = New System.Drawing.Point(0, 30)
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.Size = New System.Drawing.Size(610, 0)
        Me.SuperTabControlPanel3.TabIndex = 0
        Me.SuperTabControlPanel3.TabItem = Me.SuperTabItem3
        '
        'SuperTabItem3
        '
        Me.SuperTabItem3.AttachedControl = Me.SuperTabControlPanel3
        Me.SuperTabItem3.GlobalItem = False
        Me.SuperTabItem3.Name = "SuperTabItem3"
        Me.SuperTabItem3.Text = "전체"
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel2.Location = New System.Drawing.Point(0, 30)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.Size = New System.Drawing.Size(610, 0)
        Me.SuperTabControlPanel2.TabIndex = 0
        Me.SuperTabControlPanel2.TabItem = Me.SuperTabItem2
        '
        'SuperTabItem2
        '
        Me.SuperTabItem2.AttachedControl = Me.SuperTabControlPanel2
        Me.SuperTabItem2.GlobalItem = False
        Me.SuperTabItem2.Name = "SuperTabItem2"
        Me.SuperTabItem2.Text = "완료"
        '
        'SeekPanel
        '
        Me.SeekPanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.SeekPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.SeekPanel.Controls.Add(Me.LabelX6)
        Me.SeekPanel.Controls.Add(Me.dtpEndymd)
        Me.SeekPanel.Controls.Add(Me.LabelX4)
        Me.SeekPanel.Controls.Add(Me.txtSeek)
        Me.SeekPanel.Controls.Add(Me.lblList)
        Me.SeekPanel.DisabledBackColor = System.Drawing.Color.Empty
        Me.SeekPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SeekPanel.Location = New System.Drawing.Point(0, 0)
        Me.SeekPanel.Name = "SeekPanel"
        Me.SeekPanel.Size = New System.Drawing.Size(610, 34)
        Me.SeekPanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.SeekPanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.SeekPanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.SeekPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.SeekPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.SeekPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.SeekPanel.Style.GradientAngle = 90
        Me.SeekPanel.TabIndex = 1
        '
        'LabelX6
        '
        Me.LabelX6.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX6.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX6.Location = New System.Drawing.Point(371, 8)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(99, 18)
        Me.LabelX6.Symbol = ChrW(&HF0DA)
        Me.LabelX6.SymbolSize = 10.0!
        Me.LabelX6.TabIndex = 202
        Me.LabelX6.Text = "일괄처리일자"
        '
        'dtpEndymd
        '
        '
        '
        '
        Me.dtpEndymd.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtpEndymd.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpEndymd.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtpEndymd.ButtonDropDown.Visible = True
        Me.dtpEndymd.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Right
        Me.dtpEndymd.IsPopupCalendarOpen = False
        Me.dtpEndymd.Location = New System.Drawing.Point(476, 7)
        '
        '
        '
        '
        '
        '
        Me.dtpEndymd.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpEndymd.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtpEndymd.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtpEndymd.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtpEndymd.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpEndymd.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtpEndymd.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtpEndymd.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtpEndymd.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtpEndymd.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpEndymd.MonthCalendar.DisplayMonth = New Date(2017, 11, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.dtpEndymd.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtpEndymd.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpEndymd.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtpEndymd.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpEndymd.MonthCalendar.TodayButtonVisible = True
        Me.dtpEndymd.Name = "dtpEndymd"
        Me.dtpEndymd.Size = New System.Drawing.Size(124, 21)
        Me.dtpEndymd.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.dtpEndymd.TabIndex = 201
        Me.dtpEndymd.Value = New Date(2017, 11, 30, 9, 49, 1, 0)
        '
        'LabelX4
        '
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX4.Location = New System.Drawing.Point(187, 9)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(53, 16)
        Me.LabelX4.Symbol = ChrW(&HF002)
        Me.LabelX4.SymbolColor = System.Drawing.Color.DarkCyan
        Me.LabelX4.SymbolSize = 10.0!
        Me.LabelX4.TabIndex = 200
        Me.LabelX4.Text = "조회"
        '
        'txtSeek
        '
        '
        '
        '
        Me.txtSeek.Border.Class = "TextBoxBorder"
        Me.txtSeek.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSeek.Location = New System.Drawing.Point(240, 7)
        Me.txtSeek.Name = "txtSeek"
        Me.txtSeek.PreventEnterBeep = True
        Me.txtSeek.Size = New System.Drawing.Size(103, 21)
        Me.txtSeek.TabIndex = 199
        Me.txtSeek.WatermarkText = "환자조회"
        '
        'lblList
        '
        '
        '
        '
        Me.lblList.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblList.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblList.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblList.Location = New System.Drawing.Point(9, 9)
        Me.lblList.Name = "lblList"
        Me.lblList.Size = New System.Drawing.Size(172, 16)
        Me.lblList.Symbol = ChrW(&HF00B)
        Me.lblList.SymbolColor = System.Drawing.Color.Blue
        Me.lblList.SymbolSize = 14.0!
        Me.lblList.TabIndex = 194
        Me.lblList.Text = "컨설트 리스트"
        '
        'pnl_Batch
        '
        Me.pnl_Batch.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnl_Batch.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnl_Batch.Controls.Add(Me.LabelX5)
        Me.pnl_Batch.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnl_Batch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Batch.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Batch.Name = "pnl_Batch"
        Me.pnl_Batch.Size = New System.Drawing.Size(610, 824)
        Me.pnl_Batch.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnl_Batch.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnl_Batch.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnl_Batch.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnl_Batch.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnl_Batch.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnl_Batch.Style.GradientAngle = 90
        Me.pnl_Batch.TabIndex = 0
        Me.pnl_Batch.Text = "PanelEx2"
        '
        'LabelX5
        '
        Me.LabelX5.AutoSize = True
        Me.LabelX5.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX5.Location = New System.Drawing.Point(9, 7)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(79, 18)
        Me.LabelX5.Symbol = ChrW(&HF0DA)
        Me.LabelX5.SymbolSize = 10.0!
        Me.LabelX5.TabIndex = 119
        Me.LabelX5.Text = "종료일자"
        '
        'PanelEx3
        '
        Me.PanelEx3.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.PanelEx3.Controls.Add(Me.pnlConsultation)
        Me.PanelEx3.Controls.Add(Me.pnlRequest)
        Me.PanelEx3.Controls.Add(Me.pnlConsult)
        Me.PanelEx3.Controls.Add(Me.pnlPatient)
        Me.PanelEx3.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx3.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelEx3.Location = New System.Drawing.Point(610, 38)
        Me.PanelEx3.Name = "PanelEx3"
        Me.PanelEx3.Size = New System.Drawing.Size(654, 824)
        Me.PanelEx3.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx3.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx3.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx3.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx3.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx3.Style.GradientAngle = 90
        Me.PanelEx3.TabIndex = 8
        Me.PanelEx3.Text = "PanelEx3"
        '
        'pnlConsultation
        '
        Me.pnlConsultation.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlConsultation.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlConsultation.Controls.Add(Me.txtConsult)
        Me.pnlConsultation.Controls.Add(Me.barConsultation)
        Me.pnlConsultation.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlConsultation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlConsultation.Location = New System.Drawing.Point(0, 454)
        Me.pnlConsultation.Name = "pnlConsultation"
        Me.pnlConsultation.Size = New System.Drawing.Size(654, 370)
        Me.pnlConsultation.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlConsultation.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlConsultation.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlConsultation.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlConsultation.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlConsultation.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlConsultation.Style.GradientAngle = 90
        Me.pnlConsultation.TabIndex = 12
        '
        'txtConsult
        '
        '
        '
        '
        Me.txtConsult.Border.Class = "TextBoxBorder"
        Me.txtConsult.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtConsult.Location = New System.Drawing.Point(5, 38)
        Me.txtConsult.Multiline = True
        Me.txtConsult.Name = "txtConsult"
        Me.txtConsult.PreventEnterBeep = True
        Me.txtConsult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtConsult.Size = New System.Drawing.Size(644, 341)
        Me.txtConsult.TabIndex = 3
        '
        'barConsultation
        '
        Me.barConsultation.AntiAlias = True
        Me.barConsultation.Controls.Add(Me.dtpConETime)
        Me.barConsultation.Controls.Add(Me.ConsultDateLabel)
        Me.barConsultation.Controls.Add(Me.btnENowTime)
        Me.barConsultation.Controls.Add(Me.dtpETime)
        Me.barConsultation.Controls.Add(Me.LabelX18)
        Me.barConsultation.Dock = System.Windows.Forms.DockStyle.Top
        Me.barConsultation.DockSide = DevComponents.DotNetBar.eDockSide.Document
        Me.barConsultation.Font = New System.Drawing.Font("맑은 고딕", 9.0!)
        Me.barConsultation.IsMaximized = False
        Me.barConsultation.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem2, Me.cmdCCodeSeek, Me.cmdCCodeAdd})
        Me.barConsultation.Location = New System.Drawing.Point(0, 0)
        Me.barConsultation.Name = "barConsultation"
        Me.barConsultation.Size = New System.Drawing.Size(654, 34)
        Me.barConsultation.Stretch = True
        Me.barConsultation.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.barConsultation.TabIndex = 2
        Me.barConsultation.TabStop = False
        Me.barConsultation.Text = "Bar2"
        '
        'dtpConETime
        '
        '
        '
        '
        Me.dtpConETime.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtpConETime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpConETime.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtpConETime.ButtonDropDown.Visible = True
        Me.dtpConETime.IsPopupCalendarOpen = False
        Me.dtpConETime.Location = New System.Drawing.Point(183, 6)
        '
        '
        '
        '
        '
        '
        Me.dtpConETime.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpConETime.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtpConETime.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtpConETime.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtpConETime.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpConETime.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtpConETime.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtpConETime.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtpConETime.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtpConETime.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpConETime.MonthCalendar.DisplayMonth = New Date(2019, 5, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.dtpConETime.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtpConETime.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpConETime.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtpConETime.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpConETime.MonthCalendar.TodayButtonVisible = True
        Me.dtpConETime.Name = "dtpConETime"
        Me.dtpConETime.Size = New System.Drawing.Size(114, 23)
        Me.dtpConETime.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.dtpConETime.TabIndex = 130
        '
        'ConsultDateLabel
        '
        Me.ConsultDateLabel.Location = New System.Drawing.Point(514, 11)
        Me.ConsultDateLabel.Name = "ConsultDateLabel"
        Me.ConsultDateLabel.Size = New System.Drawing.Size(57, 14)
        Me.ConsultDateLabel.TabIndex = 129
        Me.ConsultDateLabel.Text = "lblConYmd"
        Me.ConsultDateLabel.Visible = False
        '
        'btnENowTime
        '
        Me.btnENowTime.Appearance.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnENowTime.Appearance.Options.UseFont = True
        Me.btnENowTime.ImageOptions.Image = CType(resources.GetObject("btnENowTime.ImageOptions.Image"), System.Drawing.Image)
        Me.btnENowTime.Location = New System.Drawing.Point(407, 6)
        Me.btnENowTime.Name = "btnENowTime"
        Me.btnENowTime.Size = New System.Drawing.Size(101, 23)
        Me.btnENowTime.TabIndex = 128
        Me.btnENowTime.Text = "현재날짜시간"
        '
        'dtpETime
        '
        '
        '
        '
        Me.dtpETime.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtpETime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpETime.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtpETime.ButtonDropDown.Visible = True
        Me.dtpETime.Format = DevComponents.Editors.eDateTimePickerFormat.Time
        Me.dtpETime.IsPopupCalendarOpen = False
        Me.dtpETime.Location = New System.Drawing.Point(300, 6)
        '
        '
        '
        '
        '
        '
        Me.dtpETime.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpETime.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtpETime.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpETime.MonthCalendar.DisplayMonth = New Date(2019, 5, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.dtpETime.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtpETime.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpETime.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtpETime.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpETime.MonthCalendar.TodayButtonVisible = True
        Me.dtpETime.MonthCalendar.Visible = False
        Me.dtpETime.Name = "dtpETime"
        Me.dtpETime.Size = New System.Drawing.Size(101, 23)
        Me.dtpETime.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.dtpETime.TabIndex = 127
        '
        'LabelX18
        '
        Me.LabelX18.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX18.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX18.ForeColor = System.Drawing.Color.Tomato
        Me.LabelX18.Location = New System.Drawing.Point(103, 6)
        Me.LabelX18.Name = "LabelX18"
        Me.LabelX18.Size = New System.Drawing.Size(78, 25)
        Me.LabelX18.Symbol = ChrW(&HF0DA)
        Me.LabelX18.SymbolSize = 10.0!
        Me.LabelX18.TabIndex = 126
        Me.LabelX18.Text = "답변시간 "
        '
        'LabelItem2
        '
        Me.LabelItem2.FontBold = True
        Me.LabelItem2.Name = "LabelItem2"
        Me.LabelItem2.Symbol = ChrW(&HF0DA)
        Me.LabelItem2.SymbolSize = 10.0!
        Me.LabelItem2.Text = "Consultation"
        '
        'cmdCCodeSeek
        '
        Me.cmdCCodeSeek.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.cmdCCodeSeek.Name = "cmdCCodeSeek"
        Me.cmdCCodeSeek.Symbol = ChrW(&HF00B)
        Me.cmdCCodeSeek.Text = "코드조회"
        Me.cmdCCodeSeek.Tooltip = "Code Search"
        '
        'cmdCCodeAdd
        '
        Me.cmdCCodeAdd.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.cmdCCodeAdd.Name = "cmdCCodeAdd"
        Me.cmdCCodeAdd.Symbol = ChrW(&HF019)
        Me.cmdCCodeAdd.Text = "코드등록"
        Me.cmdCCodeAdd.Tooltip = "Code Register"
        '
        'pnlRequest
        '
        Me.pnlRequest.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlRequest.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlRequest.Controls.Add(Me.txtRequest)
        Me.pnlRequest.Controls.Add(Me.barRequest)
        Me.pnlRequest.Controls.Add(Me.ExpandableSplitter1)
        Me.pnlRequest.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlRequest.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRequest.Location = New System.Drawing.Point(0, 166)
        Me.pnlRequest.Name = "pnlRequest"
        Me.pnlRequest.Size = New System.Drawing.Size(654, 288)
        Me.pnlRequest.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlRequest.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlRequest.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlRequest.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlRequest.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlRequest.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlRequest.Style.GradientAngle = 90
        Me.pnlRequest.TabIndex = 8
        '
        'txtRequest
        '
        '
        '
        '
        Me.txtRequest.Border.Class = "TextBoxBorder"
        Me.txtRequest.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRequest.Location = New System.Drawing.Point(5, 38)
        Me.txtRequest.Multiline = True
        Me.txtRequest.Name = "txtRequest"
        Me.txtRequest.PreventEnterBeep = True
        Me.txtRequest.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRequest.Size = New System.Drawing.Size(645, 244)
        Me.txtRequest.TabIndex = 3
        '
        'barRequest
        '
        Me.barRequest.AntiAlias = True
        Me.barRequest.Controls.Add(Me.btnSNowTime)
        Me.barRequest.Controls.Add(Me.dtpSTime)
        Me.barRequest.Controls.Add(Me.LabelX17)
        Me.barRequest.Dock = System.Windows.Forms.DockStyle.Top
        Me.barRequest.DockSide = DevComponents.DotNetBar.eDockSide.Top
        Me.barRequest.Font = New System.Drawing.Font("맑은 고딕", 9.0!)
        Me.barRequest.IsMaximized = False
        Me.barRequest.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.cmdRCodeSeek, Me.cmdRCodeAdd})
        Me.barRequest.Location = New System.Drawing.Point(0, 0)
        Me.barRequest.Name = "barRequest"
        Me.barRequest.Size = New System.Drawing.Size(654, 34)
        Me.barRequest.Stretch = True
        Me.barRequest.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.barRequest.TabIndex = 1
        Me.barRequest.TabStop = False
        Me.barRequest.Text = "Bar1"
        '
        'btnSNowTime
        '
        Me.btnSNowTime.Appearance.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSNowTime.Appearance.Options.UseFont = True
        Me.btnSNowTime.ImageOptions.Image = CType(resources.GetObject("btnSNowTime.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSNowTime.Location = New System.Drawing.Point(352, 5)
        Me.btnSNowTime.Name = "btnSNowTime"
        Me.btnSNowTime.Size = New System.Drawing.Size(75, 23)
        Me.btnSNowTime.TabIndex = 126
        Me.btnSNowTime.Text = "현재시간"
        '
        'dtpSTime
        '
        '
        '
        '
        Me.dtpSTime.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtpSTime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpSTime.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtpSTime.ButtonDropDown.Visible = True
        Me.dtpSTime.Format = DevComponents.Editors.eDateTimePickerFormat.Time
        Me.dtpSTime.IsPopupCalendarOpen = False
        Me.dtpSTime.Location = New System.Drawing.Point(238, 5)
        '
        '
        '
        '
        '
        '
        Me.dtpSTime.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpSTime.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtpSTime.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpSTime.MonthCalendar.DisplayMonth = New Date(2019, 5, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.dtpSTime.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtpSTime.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpSTime.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtpSTime.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpSTime.MonthCalendar.TodayButtonVisible = True
        Me.dtpSTime.MonthCalendar.Visible = False
        Me.dtpSTime.Name = "dtpSTime"
        Me.dtpSTime.Size = New System.Drawing.Size(110, 23)
        Me.dtpSTime.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.dtpSTime.TabIndex = 125
        Me.dtpSTime.TimeSelectorTimeFormat = DevComponents.Editors.DateTimeAdv.eTimeSelectorFormat.Time24H
        Me.dtpSTime.TimeSelectorType = DevComponents.Editors.DateTimeAdv.eTimeSelectorType.TouchStyle
        '
        'LabelX17
        '
        Me.LabelX17.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX17.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX17.ForeColor = System.Drawing.Color.Tomato
        Me.LabelX17.Location = New System.Drawing.Point(155, 5)
        Me.LabelX17.Name = "LabelX17"
        Me.LabelX17.Size = New System.Drawing.Size(78, 25)
        Me.LabelX17.Symbol = ChrW(&HF0DA)
        Me.LabelX17.SymbolSize = 10.0!
        Me.LabelX17.TabIndex = 124
        Me.LabelX17.Text = "의뢰시간 "
        '
        'LabelItem1
        '
        Me.LabelItem1.FontBold = True
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Symbol = ChrW(&HF0DA)
        Me.LabelItem1.SymbolSize = 10.0!
        Me.LabelItem1.Text = "Reason For Request"
        '
        'cmdRCodeSeek
        '
        Me.cmdRCodeSeek.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.cmdRCodeSeek.Name = "cmdRCodeSeek"
        Me.cmdRCodeSeek.Symbol = ChrW(&HF00B)
        Me.cmdRCodeSeek.Text = "코드조회"
        Me.cmdRCodeSeek.Tooltip = "Code Search"
        '
        'cmdRCodeAdd
        '
        Me.cmdRCodeAdd.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.cmdRCodeAdd.Name = "cmdRCodeAdd"
        Me.cmdRCodeAdd.Symbol = ChrW(&HF019)
        Me.cmdRCodeAdd.Text = "코드등록"
        Me.cmdRCodeAdd.Tooltip = "Code Register"
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableSplitter1.Cursor = System.Windows.Forms.Cursors.HSplit
        Me.ExpandableSplitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(0, 285)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(654, 3)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter1.TabIndex = 0
        Me.ExpandableSplitter1.TabStop = False
        '
        'pnlConsult
        '
        Me.pnlConsult.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlConsult.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlConsult.Controls.Add(Me.chkEndYmdEnable)
        Me.pnlConsult.Controls.Add(Me.chkEmergency)
        Me.pnlConsult.Controls.Add(Me.LabelX16)
        Me.pnlConsult.Controls.Add(Me.cmbEnd)
        Me.pnlConsult.Controls.Add(Me.Line1)
        Me.pnlConsult.Controls.Add(Me.EndDateInput)
        Me.pnlConsult.Controls.Add(Me.StartDateInput)
        Me.pnlConsult.Controls.Add(Me.LabelX9)
        Me.pnlConsult.Controls.Add(Me.LabelX13)
        Me.pnlConsult.Controls.Add(Me.LabelX12)
        Me.pnlConsult.Controls.Add(Me.LabelX11)
        Me.pnlConsult.Controls.Add(Me.LabelX8)
        Me.pnlConsult.Controls.Add(Me.LabelX10)
        Me.pnlConsult.Controls.Add(Me.LabelX7)
        Me.pnlConsult.Controls.Add(Me.cmbGubun)
        Me.pnlConsult.Controls.Add(Me.cmbToJinchal)
        Me.pnlConsult.Controls.Add(Me.cmbFromJinchal)
        Me.pnlConsult.Controls.Add(Me.ToTypeCombo)
        Me.pnlConsult.Controls.Add(Me.cmbFromYuhyung)
        Me.pnlConsult.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlConsult.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConsult.Location = New System.Drawing.Point(0, 34)
        Me.pnlConsult.Name = "pnlConsult"
        Me.pnlConsult.Size = New System.Drawing.Size(654, 132)
        Me.pnlConsult.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlConsult.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlConsult.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlConsult.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlConsult.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlConsult.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlConsult.Style.GradientAngle = 90
        Me.pnlConsult.TabIndex = 4
        '
        'chkEndYmdEnable
        '
        Me.chkEndYmdEnable.Location = New System.Drawing.Point(603, 59)
        Me.chkEndYmdEnable.Name = "chkEndYmdEnable"
        Me.chkEndYmdEnable.Properties.Appearance.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEndYmdEnable.Properties.Appearance.Options.UseFont = True
        Me.chkEndYmdEnable.Properties.Caption = "활성"
        Me.chkEndYmdEnable.Size = New System.Drawing.Size(45, 20)
        Me.chkEndYmdEnable.TabIndex = 125
        Me.chkEndYmdEnable.Visible = False
        '
        'chkEmergency
        '
        Me.chkEmergency.Location = New System.Drawing.Point(142, 109)
        Me.chkEmergency.Name = "chkEmergency"
        Me.chkEmergency.Properties.Appearance.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmergency.Properties.Appearance.Options.UseFont = True
        Me.chkEmergency.Properties.Caption = "응급"
        Me.chkEmergency.Size = New System.Drawing.Size(75, 20)
        Me.chkEmergency.TabIndex = 124
        '
        'LabelX16
        '
        Me.LabelX16.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX16.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX16.Location = New System.Drawing.Point(24, 107)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(104, 25)
        Me.LabelX16.Symbol = ChrW(&HF0DA)
        Me.LabelX16.SymbolSize = 10.0!
        Me.LabelX16.TabIndex = 123
        Me.LabelX16.Text = "응급여부"
        '
        'cmbEnd
        '
        Me.cmbEnd.DisplayMember = "Text"
        Me.cmbEnd.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEnd.FormattingEnabled = True
        Me.cmbEnd.ItemHeight = 15
        Me.cmbEnd.Location = New System.Drawing.Point(458, 83)
        Me.cmbEnd.Name = "cmbEnd"
        Me.cmbEnd.Size = New System.Drawing.Size(114, 21)
        Me.cmbEnd.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbEnd.TabIndex = 122
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(322, 4)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(10, 122)
        Me.Line1.TabIndex = 121
        Me.Line1.Text = "Line1"
        Me.Line1.VerticalLine = True
        '
        'EndDateInput
        '
        '
        '
        '
        Me.EndDateInput.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.EndDateInput.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.EndDateInput.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.EndDateInput.ButtonDropDown.Visible = True
        Me.EndDateInput.Font = New System.Drawing.Font("굴림", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.EndDateInput.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Right
        Me.EndDateInput.IsPopupCalendarOpen = False
        Me.EndDateInput.Location = New System.Drawing.Point(458, 58)
        Me.EndDateInput.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        '
        '
        '
        '
        '
        '
        Me.EndDateInput.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.EndDateInput.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.EndDateInput.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.EndDateInput.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.EndDateInput.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.EndDateInput.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.EndDateInput.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.EndDateInput.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.EndDateInput.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.EndDateInput.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.EndDateInput.MonthCalendar.DisplayMonth = New Date(2017, 11, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.EndDateInput.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.EndDateInput.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.EndDateInput.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.EndDateInput.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.EndDateInput.MonthCalendar.TodayButtonVisible = True
        Me.EndDateInput.Name = "EndDateInput"
        Me.EndDateInput.Size = New System.Drawing.Size(142, 23)
        Me.EndDateInput.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.EndDateInput.TabIndex = 32
        Me.EndDateInput.Value = New Date(2017, 11, 30, 9, 49, 1, 0)
        '
        'StartDateInput
        '
        '
        '
        '
        Me.StartDateInput.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.StartDateInput.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.StartDateInput.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.StartDateInput.ButtonDropDown.Visible = True
        Me.StartDateInput.Font = New System.Drawing.Font("굴림", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.StartDateInput.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Right
        Me.StartDateInput.IsPopupCalendarOpen = False
        Me.StartDateInput.Location = New System.Drawing.Point(142, 57)
        '
        '
        '
        '
        '
        '
        Me.StartDateInput.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.StartDateInput.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.StartDateInput.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.StartDateInput.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.StartDateInput.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.StartDateInput.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.StartDateInput.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.StartDateInput.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.StartDateInput.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.StartDateInput.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.StartDateInput.MonthCalendar.DisplayMonth = New Date(2017, 11, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.StartDateInput.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.StartDateInput.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.StartDateInput.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.StartDateInput.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.StartDateInput.MonthCalendar.TodayButtonVisible = True
        Me.StartDateInput.Name = "StartDateInput"
        Me.StartDateInput.Size = New System.Drawing.Size(142, 23)
        Me.StartDateInput.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.StartDateInput.TabIndex = 32
        Me.StartDateInput.Value = New Date(2017, 11, 30, 9, 49, 1, 0)
        '
        'LabelX9
        '
        Me.LabelX9.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX9.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX9.Location = New System.Drawing.Point(24, 82)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(104, 25)
        Me.LabelX9.Symbol = ChrW(&HF0DA)
        Me.LabelX9.SymbolSize = 10.0!
        Me.LabelX9.TabIndex = 120
        Me.LabelX9.Text = "의뢰구분"
        '
        'LabelX13
        '
        Me.LabelX13.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX13.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX13.Location = New System.Drawing.Point(348, 58)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.Size = New System.Drawing.Size(104, 25)
        Me.LabelX13.Symbol = ChrW(&HF0DA)
        Me.LabelX13.SymbolSize = 10.0!
        Me.LabelX13.TabIndex = 120
        Me.LabelX13.Text = "의뢰종료일자"
        '
        'LabelX12
        '
        Me.LabelX12.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX12.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX12.Location = New System.Drawing.Point(24, 57)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.Size = New System.Drawing.Size(104, 25)
        Me.LabelX12.Symbol = ChrW(&HF0DA)
        Me.LabelX12.SymbolSize = 10.0!
        Me.LabelX12.TabIndex = 120
        Me.LabelX12.Text = "의뢰시작일자"
        '
        'LabelX11
        '
        Me.LabelX11.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX11.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX11.Location = New System.Drawing.Point(348, 32)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.Size = New System.Drawing.Size(104, 25)
        Me.LabelX11.Symbol = ChrW(&HF0DA)
        Me.LabelX11.SymbolSize = 10.0!
        Me.LabelX11.TabIndex = 120
        Me.LabelX11.Text = "Consult  To"
        '
        'LabelX8
        '
        Me.LabelX8.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX8.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX8.Location = New System.Drawing.Point(24, 31)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(104, 25)
        Me.LabelX8.Symbol = ChrW(&HF0DA)
        Me.LabelX8.SymbolSize = 10.0!
        Me.LabelX8.TabIndex = 120
        Me.LabelX8.Text = "Consult  From"
        '
        'LabelX10
        '
        Me.LabelX10.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX10.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX10.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX10.Location = New System.Drawing.Point(349, 6)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.Size = New System.Drawing.Size(104, 25)
        Me.LabelX10.Symbol = ChrW(&HF0DA)
        Me.LabelX10.SymbolSize = 10.0!
        Me.LabelX10.TabIndex = 120
        Me.LabelX10.Text = "의뢰유형"
        '
        'LabelX7
        '
        Me.LabelX7.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX7.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX7.Location = New System.Drawing.Point(25, 5)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(104, 25)
        Me.LabelX7.Symbol = ChrW(&HF0DA)
        Me.LabelX7.SymbolSize = 10.0!
        Me.LabelX7.TabIndex = 120
        Me.LabelX7.Text = "이전유형"
        '
        'cmbGubun
        '
        Me.cmbGubun.DisplayMember = "Text"
        Me.cmbGubun.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGubun.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cmbGubun.FormattingEnabled = True
        Me.cmbGubun.ItemHeight = 18
        Me.cmbGubun.Location = New System.Drawing.Point(142, 82)
        Me.cmbGubun.Name = "cmbGubun"
        Me.cmbGubun.Size = New System.Drawing.Size(114, 24)
        Me.cmbGubun.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbGubun.TabIndex = 119
        '
        'cmbToJinchal
        '
        Me.cmbToJinchal.DisplayMember = "Text"
        Me.cmbToJinchal.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbToJinchal.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cmbToJinchal.FormattingEnabled = True
        Me.cmbToJinchal.ItemHeight = 18
        Me.cmbToJinchal.Location = New System.Drawing.Point(458, 32)
        Me.cmbToJinchal.Name = "cmbToJinchal"
        Me.cmbToJinchal.Size = New System.Drawing.Size(114, 24)
        Me.cmbToJinchal.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbToJinchal.TabIndex = 119
        '
        'cmbFromJinchal
        '
        Me.cmbFromJinchal.DisplayMember = "Text"
        Me.cmbFromJinchal.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFromJinchal.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cmbFromJinchal.FormattingEnabled = True
        Me.cmbFromJinchal.ItemHeight = 18
        Me.cmbFromJinchal.Location = New System.Drawing.Point(142, 31)
        Me.cmbFromJinchal.Name = "cmbFromJinchal"
        Me.cmbFromJinchal.Size = New System.Drawing.Size(114, 24)
        Me.cmbFromJinchal.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbFromJinchal.TabIndex = 119
        '
        'ToTypeCombo
        '
        Me.ToTypeCombo.DisplayMember = "Text"
        Me.ToTypeCombo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ToTypeCombo.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ToTypeCombo.FormattingEnabled = True
        Me.ToTypeCombo.ItemHeight = 18
        Me.ToTypeCombo.Location = New System.Drawing.Point(458, 6)
        Me.ToTypeCombo.Name = "ToTypeCombo"
        Me.ToTypeCombo.Size = New System.Drawing.Size(114, 24)
        Me.ToTypeCombo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToTypeCombo.TabIndex = 119
        '
        'cmbFromYuhyung
        '
        Me.cmbFromYuhyung.DisplayMember = "Text"
        Me.cmbFromYuhyung.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFromYuhyung.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cmbFromYuhyung.FormattingEnabled = True
        Me.cmbFromYuhyung.ItemHeight = 18
        Me.cmbFromYuhyung.Location = New System.Drawing.Point(142, 5)
        Me.cmbFromYuhyung.Name = "cmbFromYuhyung"
        Me.cmbFromYuhyung.Size = New System.Drawing.Size(114, 24)
        Me.cmbFromYuhyung.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbFromYuhyung.TabIndex = 119
        '
        'pnlPatient
        '
        Me.pnlPatient.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlPatient.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlPatient.Controls.Add(Me.cmdSeek)
        Me.pnlPatient.Controls.Add(Me.lblChart)
        Me.pnlPatient.Controls.Add(Me.LabelX15)
        Me.pnlPatient.Controls.Add(Me.lblBsCode)
        Me.pnlPatient.Controls.Add(Me.lblSexAge)
        Me.pnlPatient.Controls.Add(Me.LabelX3)
        Me.pnlPatient.Controls.Add(Me.LabelX2)
        Me.pnlPatient.Controls.Add(Me.lblSuname)
        Me.pnlPatient.Controls.Add(Me.LabelX1)
        Me.pnlPatient.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlPatient.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPatient.Location = New System.Drawing.Point(0, 0)
        Me.pnlPatient.Name = "pnlPatient"
        Me.pnlPatient.Size = New System.Drawing.Size(654, 34)
        Me.pnlPatient.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlPatient.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlPatient.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlPatient.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlPatient.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlPatient.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlPatient.Style.GradientAngle = 90
        Me.pnlPatient.TabIndex = 0
        '
        'cmdSeek
        '
        Me.cmdSeek.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdSeek.BackColor = System.Drawing.Color.RoyalBlue
        Me.cmdSeek.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.cmdSeek.Location = New System.Drawing.Point(153, 7)
        Me.cmdSeek.Name = "cmdSeek"
        Me.cmdSeek.Size = New System.Drawing.Size(33, 20)
        Me.cmdSeek.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdSeek.Symbol = ChrW(&HF007)
        Me.cmdSeek.SymbolColor = System.Drawing.Color.DarkGreen
        Me.cmdSeek.SymbolSize = 12.0!
        Me.cmdSeek.TabIndex = 124
        '
        'lblChart
        '
        Me.lblChart.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblChart.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblChart.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblChart.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblChart.Location = New System.Drawing.Point(81, 8)
        Me.lblChart.Name = "lblChart"
        Me.lblChart.Size = New System.Drawing.Size(67, 18)
        Me.lblChart.SymbolSize = 10.0!
        Me.lblChart.TabIndex = 122
        '
        'LabelX15
        '
        Me.LabelX15.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX15.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX15.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX15.Location = New System.Drawing.Point(5, 8)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.Size = New System.Drawing.Size(75, 18)
        Me.LabelX15.Symbol = ChrW(&HF0DA)
        Me.LabelX15.SymbolSize = 10.0!
        Me.LabelX15.TabIndex = 123
        Me.LabelX15.Text = "차트번호:"
        '
        'lblBsCode
        '
        Me.lblBsCode.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblBsCode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblBsCode.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblBsCode.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblBsCode.Location = New System.Drawing.Point(561, 8)
        Me.lblBsCode.Name = "lblBsCode"
        Me.lblBsCode.Size = New System.Drawing.Size(87, 18)
        Me.lblBsCode.SymbolSize = 10.0!
        Me.lblBsCode.TabIndex = 121
        '
        'lblSexAge
        '
        Me.lblSexAge.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblSexAge.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSexAge.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSexAge.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblSexAge.Location = New System.Drawing.Point(442, 8)
        Me.lblSexAge.Name = "lblSexAge"
        Me.lblSexAge.Size = New System.Drawing.Size(49, 18)
        Me.lblSexAge.SymbolSize = 10.0!
        Me.lblSexAge.TabIndex = 121
        '
        'LabelX3
        '
        Me.LabelX3.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX3.Location = New System.Drawing.Point(501, 8)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(54, 18)
        Me.LabelX3.Symbol = ChrW(&HF0DA)
        Me.LabelX3.SymbolSize = 10.0!
        Me.LabelX3.TabIndex = 120
        Me.LabelX3.Text = "병실 :"
        '
        'LabelX2
        '
        Me.LabelX2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX2.Location = New System.Drawing.Point(360, 8)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(75, 18)
        Me.LabelX2.Symbol = ChrW(&HF0DA)
        Me.LabelX2.SymbolSize = 10.0!
        Me.LabelX2.TabIndex = 120
        Me.LabelX2.Text = "성/나이 :"
        '
        'lblSuname
        '
        Me.lblSuname.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblSuname.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSuname.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSuname.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblSuname.Location = New System.Drawing.Point(279, 8)
        Me.lblSuname.Name = "lblSuname"
        Me.lblSuname.Size = New System.Drawing.Size(75, 18)
        Me.lblSuname.SymbolSize = 10.0!
        Me.lblSuname.TabIndex = 120
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelX1.Location = New System.Drawing.Point(190, 8)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(82, 18)
        Me.LabelX1.Symbol = ChrW(&HF0DA)
        Me.LabelX1.SymbolSize = 10.0!
        Me.LabelX1.TabIndex = 120
        Me.LabelX1.Text = "수진자명 :"
        '
        'pdlgConsult
        '
        Me.pdlgConsult.UseEXDialog = True
        '
        'ctmsSelect
        '
        Me.ctmsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelect전체선택, Me.tsmiSelect전체선택취소, Me.ToolStripSeparator2, Me.tsmiSelect선택, Me.tsmiSelect선택취소, Me.ToolStripSeparator1, Me.tsmiSelect타유형협진선택, Me.tsmiSelect정신과협진선택, Me.tsmiSelect양한방협진선택, Me.tsmiSelect일반협진선택, Me.ToolStripSeparator3, Me.tsmi열람요청})
        Me.ctmsSelect.Name = "ctmsSelect"
        Me.ctmsSelect.Size = New System.Drawing.Size(163, 220)
        '
        'tsmiSelect전체선택
        '
        Me.tsmiSelect전체선택.Name = "tsmiSelect전체선택"
        Me.tsmiSelect전체선택.Size = New System.Drawing.Size(162, 22)
        Me.tsmiSelect전체선택.Text = "전체선택"
        '
        'tsmiSelect전체선택취소
        '
        Me.tsmiSelect전체선택취소.Name = "tsmiSelect전체선택취소"
        Me.tsmiSelect전체선택취소.Size = New System.Drawing.Size(162, 22)
        Me.tsmiSelect전체선택취소.Text = "전체선택취소"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(159, 6)
        '
        'tsmiSelect선택
        '
        Me.tsmiSelect선택.Name = "tsmiSelect선택"
        Me.tsmiSelect선택.Size = New System.Drawing.Size(162, 22)
        Me.tsmiSelect선택.Text = "선택"
        '
        'tsmiSelect선택취소
        '
        Me.tsmiSelect선택취소.Name = "tsmiSelect선택취소"
        Me.tsmiSelect선택취소.Size = New System.Drawing.Size(162, 22)
        Me.tsmiSelect선택취소.Text = "선택취소"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(159, 6)
        '
        'tsmiSelect타유형협진선택
        '
        Me.tsmiSelect타유형협진선택.Name = "tsmiSelect타유형협진선택"
        Me.tsmiSelect타유형협진선택.Size = New System.Drawing.Size(162, 22)
        Me.tsmiSelect타유형협진선택.Tag = "1"
        Me.tsmiSelect타유형협진선택.Text = "타유형협진 선택"
        '
        'tsmiSelect정신과협진선택
        '
        Me.tsmiSelect정신과협진선택.Name = "tsmiSelect정신과협진선택"
        Me.tsmiSelect정신과협진선택.Size = New System.Drawing.Size(162, 22)
        Me.tsmiSelect정신과협진선택.Tag = "2"
        Me.tsmiSelect정신과협진선택.Text = "정신과협진 선택"
        '
        'tsmiSelect양한방협진선택
        '
        Me.tsmiSelect양한방협진선택.Name = "tsmiSelect양한방협진선택"
        Me.tsmiSelect양한방협진선택.Size = New System.Drawing.Size(162, 22)
        Me.tsmiSelect양한방협진선택.Tag = "4"
        Me.tsmiSelect양한방협진선택.Text = "양한방협진 선택"
        '
        'tsmiSelect일반협진선택
        '
        Me.tsmiSelect일반협진선택.Name = "tsmiSelect일반협진선택"
        Me.tsmiSelect일반협진선택.Size = New System.Drawing.Size(162, 22)
        Me.tsmiSelect일반협진선택.Tag = "9"
        Me.tsmiSelect일반협진선택.Text = "일반협진 선택"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(159, 6)
        '
        'tsmi열람요청
        '
        Me.tsmi열람요청.Name = "tsmi열람요청"
        Me.tsmi열람요청.Size = New System.Drawing.Size(162, 22)
        Me.tsmi열람요청.Text = "열람요청"
        '
        'frmConsult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 862)
        Me.Controls.Add(Me.pnl_List)
        Me.Controls.Add(Me.PanelEx3)
        Me.Controls.Add(Me.pnlTitle)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1280, 900)
        Me.Name = "frmConsult"
        Me.Text = "Consultation"
        Me.pnlTitle.ResumeLayout(False)
        CType(Me.StackPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StackPanel1.ResumeLayout(False)
        Me.StackPanel1.PerformLayout()
        Me.pnl_List.ResumeLayout(False)
        Me.pnl_Consult.ResumeLayout(False)
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHistory.ResumeLayout(False)
        CType(Me.sprHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprHistory_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabList.ResumeLayout(False)
        Me.SeekPanel.ResumeLayout(False)
        CType(Me.dtpEndymd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Batch.ResumeLayout(False)
        Me.pnl_Batch.PerformLayout()
        Me.PanelEx3.ResumeLayout(False)
        Me.pnlConsultation.ResumeLayout(False)
        CType(Me.barConsultation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.barConsultation.ResumeLayout(False)
        Me.barConsultation.PerformLayout()
        CType(Me.dtpConETime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpETime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRequest.ResumeLayout(False)
        CType(Me.barRequest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.barRequest.ResumeLayout(False)
        CType(Me.dtpSTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlConsult.ResumeLayout(False)
        CType(Me.chkEndYmdEnable.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkEmergency.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndDateInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDateInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPatient.ResumeLayout(False)
        Me.ctmsSelect.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#Region " Windows Form Designer generated code "
    Friend WithEvents pnlTitle As DevComponents.DotNetBar.PanelEx
    Friend WithEvents cmdList As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdSearch As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdExit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdDelete As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdPrint As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkAll As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents YmdLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents pnl_List As DevComponents.DotNetBar.PanelEx
    Friend WithEvents PanelEx3 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents pnlConsultation As DevComponents.DotNetBar.PanelEx
    Friend WithEvents barConsultation As DevComponents.DotNetBar.Bar
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents cmdCCodeSeek As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdCCodeAdd As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents pnlRequest As DevComponents.DotNetBar.PanelEx
    Friend WithEvents barRequest As DevComponents.DotNetBar.Bar
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents cmdRCodeSeek As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdRCodeAdd As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents pnlConsult As DevComponents.DotNetBar.PanelEx
    Friend WithEvents pnlPatient As DevComponents.DotNetBar.PanelEx
    Friend WithEvents lblBsCode As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblSexAge As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblSuname As DevComponents.DotNetBar.LabelX
    Friend WithEvents StartDateInput As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Public WithEvents cmbGubun As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents cmbFromJinchal As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents cmbFromYuhyung As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents EndDateInput As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Public WithEvents cmbToJinchal As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents ToTypeCombo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents txtConsult As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtRequest As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents pnl_Consult As DevComponents.DotNetBar.PanelEx
    Friend WithEvents pnl_Batch As DevComponents.DotNetBar.PanelEx
    Friend WithEvents cmbEnd As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmdBatchSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents SeekPanel As DevComponents.DotNetBar.PanelEx
    Friend WithEvents lblList As DevComponents.DotNetBar.LabelX
    Friend WithEvents tabList As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
#End Region
    Friend WithEvents SuperTabItem1 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabItem2 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtSeek As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents sprList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlHistory As DevComponents.DotNetBar.PanelEx
    Friend WithEvents LabelX14 As DevComponents.DotNetBar.LabelX
    Friend WithEvents sprHistory As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprHistory_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chkHistoryAll As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblChart As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cmdSeek As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtpEndymd As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents cmdListPrint As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdListExcel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents pdlgConsult As System.Windows.Forms.PrintDialog
    Friend WithEvents sdlgConsult As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ctmsSelect As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiSelect전체선택 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelect전체선택취소 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelect선택 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelect선택취소 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelect타유형협진선택 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelect양한방협진선택 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelect일반협진선택 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelect정신과협진선택 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SuperTabControlPanel3 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabItem3 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents dteSymd As DevExpressLib.Controls.DateEditEx
    Friend WithEvents StackPanel1 As DevExpress.Utils.Layout.StackPanel
    Friend WithEvents dteEymd As DevExpressLib.Controls.DateEditEx
    Friend WithEvents LabelX17 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkEmergency As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtpETime As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents LabelX18 As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtpSTime As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents btnENowTime As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSNowTime As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ConsultDateLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtpConETime As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents cmdConsultPeriod As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmi열람요청 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChkEndYmdLock As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents chkEndYmdEnable As DevExpress.XtraEditors.CheckEdit
End Class
