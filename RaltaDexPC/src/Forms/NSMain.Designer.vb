Imports RaltaDex.PC.Controls

Namespace Forms
Partial Class NSMain
    Inherits FormX

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NSMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pnlLeftContent = New System.Windows.Forms.Panel()
        Me.pnlBottomButtons = New System.Windows.Forms.Panel()
        Me.btnDeselectAll = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.clbSurveys = New System.Windows.Forms.CheckedListBox()
        Me.tsChildren = New System.Windows.Forms.ToolStrip()
        Me.tsbSurveyNew = New System.Windows.Forms.ToolStripButton()
        Me.tsbSurveyOpen = New System.Windows.Forms.ToolStripButton()
        Me.tsbSurveyDelete = New System.Windows.Forms.ToolStripButton()
        Me.tsbSurveyArchive = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSurveyArchiveExit = New System.Windows.Forms.ToolStripButton()
        Me.tsbSurveyViewArchive = New System.Windows.Forms.ToolStripButton()
        Me.tsbSurveyRestore = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSurveyImport = New System.Windows.Forms.ToolStripButton()
        Me.tsbSurveyExport = New System.Windows.Forms.ToolStripButton()
        Me.pnlChildrenLabel = New System.Windows.Forms.Panel()
        Me.lblSurveyList = New System.Windows.Forms.Label()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.tabNutriSurvey = New System.Windows.Forms.TabControl()
        Me.tabData = New System.Windows.Forms.TabPage()
        Me.dgvRecords = New System.Windows.Forms.DataGridView()
        Me.colSurveyDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCluster = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTeam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHousehold = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBirthDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMonths = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAgeMonths = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOedema = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMeasure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWAZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHAZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBAZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFlag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWtFactor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEDOB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlResults = New System.Windows.Forms.Panel()
        Me.indicatorDisplayPanel = New RaltaDex.PC.Controls.IndicatorDisplayPanel()
        Me.tsRecords = New System.Windows.Forms.ToolStrip()
        Me.tsbRecordsNew = New System.Windows.Forms.ToolStripButton()
        Me.tsbRecordsOpen = New System.Windows.Forms.ToolStripButton()
        Me.tsbRecordsDelete = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbRecordsFilter = New System.Windows.Forms.ToolStripButton()
        Me.tsbFilterBack = New System.Windows.Forms.ToolStripButton()
        Me.tslNbRecords = New System.Windows.Forms.ToolStripLabel()
        Me.tabpResults = New System.Windows.Forms.TabPage()
        Me.pnlGraph = New System.Windows.Forms.Panel()
        Me.gSurface = New NPlot.Windows.PlotSurface2D()
        Me.tsResults = New System.Windows.Forms.ToolStrip()
        Me.toolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.tsComboFilter = New System.Windows.Forms.ToolStripComboBox()
        Me.toolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.tsComboIndicator = New System.Windows.Forms.ToolStripComboBox()
        Me.toolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbResetGraph = New System.Windows.Forms.ToolStripButton()
        Me.tss4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbCopyGraph = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrintGraph = New System.Windows.Forms.ToolStripButton()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.txtSurveyNotes = New System.Windows.Forms.TextBox()
        Me.txtSurveyName = New System.Windows.Forms.TextBox()
        Me.label9 = New System.Windows.Forms.Label()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.tsChild = New System.Windows.Forms.ToolStrip()
        Me.tlsSurveySave = New System.Windows.Forms.ToolStripButton()
        Me.tlsSurveyCancel = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsSurveyOptions = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAddData = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbCopyToClipboard = New System.Windows.Forms.ToolStripButton()
        Me.tsbExportExcel = New System.Windows.Forms.ToolStripButton()
        Me.tsbReportExcelGlobal = New System.Windows.Forms.ToolStripButton()
        Me.pnlSelectedChildLabel = New System.Windows.Forms.Panel()
        Me.lblSurveyTitle = New System.Windows.Forms.Label()
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.individualAssessmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSurveyNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.miDeleteSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSurveyArchive = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.miViewArchive = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.miSurveyImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSurveyExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.miClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.selectedChildToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.miCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.miSurveyOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAdditionalData = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.miCopyRecords = New System.Windows.Forms.ToolStripMenuItem()
        Me.miReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.miReportGlobal = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.miHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.openFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.saveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.sfdReport = New System.Windows.Forms.SaveFileDialog()
        Me.pnlLeft.SuspendLayout()
        Me.pnlLeftContent.SuspendLayout()
        Me.pnlBottomButtons.SuspendLayout()
        Me.tsChildren.SuspendLayout()
        Me.pnlChildrenLabel.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.tabNutriSurvey.SuspendLayout()
        Me.tabData.SuspendLayout()
        CType(Me.dgvRecords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlResults.SuspendLayout()
        Me.tsRecords.SuspendLayout()
        Me.tabpResults.SuspendLayout()
        Me.pnlGraph.SuspendLayout()
        Me.tsResults.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.tsChild.SuspendLayout()
        Me.pnlSelectedChildLabel.SuspendLayout()
        Me.msMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.pnlLeftContent)
        Me.pnlLeft.Controls.Add(Me.pnlChildrenLabel)
        resources.ApplyResources(Me.pnlLeft, "pnlLeft")
        Me.pnlLeft.Name = "pnlLeft"
        '
        'pnlLeftContent
        '
        Me.pnlLeftContent.Controls.Add(Me.pnlBottomButtons)
        Me.pnlLeftContent.Controls.Add(Me.clbSurveys)
        Me.pnlLeftContent.Controls.Add(Me.tsChildren)
        resources.ApplyResources(Me.pnlLeftContent, "pnlLeftContent")
        Me.pnlLeftContent.Name = "pnlLeftContent"
        '
        'pnlBottomButtons
        '
        Me.pnlBottomButtons.Controls.Add(Me.btnDeselectAll)
        Me.pnlBottomButtons.Controls.Add(Me.btnSelectAll)
        resources.ApplyResources(Me.pnlBottomButtons, "pnlBottomButtons")
        Me.pnlBottomButtons.Name = "pnlBottomButtons"
        '
        'btnDeselectAll
        '
        resources.ApplyResources(Me.btnDeselectAll, "btnDeselectAll")
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.UseVisualStyleBackColor = True
        AddHandler Me.btnDeselectAll.Click, AddressOf Me.btnDeselectAll_Click
        '
        'btnSelectAll
        '
        resources.ApplyResources(Me.btnSelectAll, "btnSelectAll")
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        AddHandler Me.btnSelectAll.Click, AddressOf Me.btnSelectAll_Click
        '
        'clbSurveys
        '
        resources.ApplyResources(Me.clbSurveys, "clbSurveys")
        Me.clbSurveys.FormattingEnabled = True
        Me.clbSurveys.Name = "clbSurveys"
        AddHandler Me.clbSurveys.SelectedIndexChanged, AddressOf Me.clbSurveys_SelectedIndexChanged
        AddHandler Me.clbSurveys.DoubleClick, AddressOf Me.clbSurveys_DoubleClick
        '
        'tsChildren
        '
        Me.tsChildren.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsChildren.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSurveyNew, Me.tsbSurveyOpen, Me.tsbSurveyDelete, Me.tsbSurveyArchive, Me.toolStripSeparator2, Me.tsbSurveyArchiveExit, Me.tsbSurveyViewArchive, Me.tsbSurveyRestore, Me.toolStripSeparator3, Me.tsbSurveyImport, Me.tsbSurveyExport})
        resources.ApplyResources(Me.tsChildren, "tsChildren")
        Me.tsChildren.Name = "tsChildren"
        Me.tsChildren.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'tsbSurveyNew
        '
        Me.tsbSurveyNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSurveyNew.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_AddNew
        resources.ApplyResources(Me.tsbSurveyNew, "tsbSurveyNew")
        Me.tsbSurveyNew.Name = "tsbSurveyNew"
        AddHandler Me.tsbSurveyNew.Click, AddressOf Me.tsbSurveyNew_Click
        '
        'tsbSurveyOpen
        '
        Me.tsbSurveyOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbSurveyOpen, "tsbSurveyOpen")
        Me.tsbSurveyOpen.Name = "tsbSurveyOpen"
        AddHandler Me.tsbSurveyOpen.Click, AddressOf Me.tsbSurveyOpen_Click
        '
        'tsbSurveyDelete
        '
        Me.tsbSurveyDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSurveyDelete.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Delete
        resources.ApplyResources(Me.tsbSurveyDelete, "tsbSurveyDelete")
        Me.tsbSurveyDelete.Name = "tsbSurveyDelete"
        AddHandler Me.tsbSurveyDelete.Click, AddressOf Me.tsbSurveyDelete_Click
        '
        'tsbSurveyArchive
        '
        Me.tsbSurveyArchive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSurveyArchive.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_ArchiveAdd
        resources.ApplyResources(Me.tsbSurveyArchive, "tsbSurveyArchive")
        Me.tsbSurveyArchive.Name = "tsbSurveyArchive"
        AddHandler Me.tsbSurveyArchive.Click, AddressOf Me.tsbSurveyArchive_Click
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        resources.ApplyResources(Me.toolStripSeparator2, "toolStripSeparator2")
        '
        'tsbSurveyArchiveExit
        '
        Me.tsbSurveyArchiveExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbSurveyArchiveExit, "tsbSurveyArchiveExit")
        Me.tsbSurveyArchiveExit.Name = "tsbSurveyArchiveExit"
        AddHandler Me.tsbSurveyArchiveExit.Click, AddressOf Me.tsbSurveyArchiveExit_Click
        '
        'tsbSurveyViewArchive
        '
        Me.tsbSurveyViewArchive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSurveyViewArchive.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Archive
        resources.ApplyResources(Me.tsbSurveyViewArchive, "tsbSurveyViewArchive")
        Me.tsbSurveyViewArchive.Name = "tsbSurveyViewArchive"
        AddHandler Me.tsbSurveyViewArchive.Click, AddressOf Me.tsbSurveyViewArchive_Click
        '
        'tsbSurveyRestore
        '
        Me.tsbSurveyRestore.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbSurveyRestore, "tsbSurveyRestore")
        Me.tsbSurveyRestore.Name = "tsbSurveyRestore"
        AddHandler Me.tsbSurveyRestore.Click, AddressOf Me.tsbSurveyRestore_Click
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        resources.ApplyResources(Me.toolStripSeparator3, "toolStripSeparator3")
        '
        'tsbSurveyImport
        '
        Me.tsbSurveyImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSurveyImport.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Import
        resources.ApplyResources(Me.tsbSurveyImport, "tsbSurveyImport")
        Me.tsbSurveyImport.Name = "tsbSurveyImport"
        AddHandler Me.tsbSurveyImport.Click, AddressOf Me.tsbSurveyImport_Click
        '
        'tsbSurveyExport
        '
        Me.tsbSurveyExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSurveyExport.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Export
        resources.ApplyResources(Me.tsbSurveyExport, "tsbSurveyExport")
        Me.tsbSurveyExport.Name = "tsbSurveyExport"
        AddHandler Me.tsbSurveyExport.Click, AddressOf Me.tsbSurveyExport_Click
        '
        'pnlChildrenLabel
        '
        Me.pnlChildrenLabel.BackColor = System.Drawing.Color.Gray
        Me.pnlChildrenLabel.Controls.Add(Me.lblSurveyList)
        resources.ApplyResources(Me.pnlChildrenLabel, "pnlChildrenLabel")
        Me.pnlChildrenLabel.Name = "pnlChildrenLabel"
        '
        'lblSurveyList
        '
        resources.ApplyResources(Me.lblSurveyList, "lblSurveyList")
        Me.lblSurveyList.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblSurveyList.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.lblSurveyList.Name = "lblSurveyList"
        '
        'pnlRight
        '
        Me.pnlRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRight.Controls.Add(Me.tabNutriSurvey)
        Me.pnlRight.Controls.Add(Me.pnlData)
        Me.pnlRight.Controls.Add(Me.pnlSelectedChildLabel)
        resources.ApplyResources(Me.pnlRight, "pnlRight")
        Me.pnlRight.Name = "pnlRight"
        '
        'tabNutriSurvey
        '
        Me.tabNutriSurvey.Controls.Add(Me.tabData)
        Me.tabNutriSurvey.Controls.Add(Me.tabpResults)
        resources.ApplyResources(Me.tabNutriSurvey, "tabNutriSurvey")
        Me.tabNutriSurvey.Name = "tabNutriSurvey"
        Me.tabNutriSurvey.SelectedIndex = 0
        AddHandler Me.tabNutriSurvey.Selected, AddressOf Me.tabNutriSurvey_Selected
        '
        'tabData
        '
        Me.tabData.BackColor = System.Drawing.SystemColors.Control
        Me.tabData.Controls.Add(Me.dgvRecords)
        Me.tabData.Controls.Add(Me.pnlResults)
        Me.tabData.Controls.Add(Me.tsRecords)
        resources.ApplyResources(Me.tabData, "tabData")
        Me.tabData.Name = "tabData"
        '
        'dgvRecords
        '
        Me.dgvRecords.AllowUserToAddRows = False
        Me.dgvRecords.AllowUserToDeleteRows = False
        Me.dgvRecords.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRecords.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvRecords.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRecords.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSurveyDate, Me.colCluster, Me.colTeam, Me.colID, Me.colHousehold, Me.colSex, Me.colBirthDate, Me.colMonths, Me.colAgeMonths, Me.colWeight, Me.colOedema, Me.colMeasure, Me.colHeight, Me.colWAZ, Me.colHAZ, Me.colBAZ, Me.colFlag, Me.colWtFactor, Me.colEDOB})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRecords.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvRecords, "dgvRecords")
        Me.dgvRecords.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvRecords.Name = "dgvRecords"
        Me.dgvRecords.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRecords.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvRecords.RowTemplate.Height = 24
        Me.dgvRecords.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRecords.VirtualMode = True
        AddHandler Me.dgvRecords.RowEnter, AddressOf Me.dgvRecords_RowEnter
        AddHandler Me.dgvRecords.CellDoubleClick, AddressOf Me.dgvRecords_CellDoubleClick
        AddHandler Me.dgvRecords.ColumnHeaderMouseClick, AddressOf Me.dgvRecords_ColumnHeaderMouseClick
        AddHandler Me.dgvRecords.CellValueNeeded, AddressOf Me.dgvRecords_CellValueNeeded
        '
        'colSurveyDate
        '
        Me.colSurveyDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colSurveyDate, "colSurveyDate")
        Me.colSurveyDate.Name = "colSurveyDate"
        Me.colSurveyDate.ReadOnly = True
        Me.colSurveyDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colCluster
        '
        Me.colCluster.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colCluster, "colCluster")
        Me.colCluster.Name = "colCluster"
        Me.colCluster.ReadOnly = True
        Me.colCluster.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colTeam
        '
        Me.colTeam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colTeam, "colTeam")
        Me.colTeam.Name = "colTeam"
        Me.colTeam.ReadOnly = True
        Me.colTeam.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colID
        '
        Me.colID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colID, "colID")
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        Me.colID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colHousehold
        '
        Me.colHousehold.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colHousehold, "colHousehold")
        Me.colHousehold.Name = "colHousehold"
        Me.colHousehold.ReadOnly = True
        Me.colHousehold.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colSex
        '
        Me.colSex.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colSex, "colSex")
        Me.colSex.Name = "colSex"
        Me.colSex.ReadOnly = True
        Me.colSex.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colBirthDate
        '
        Me.colBirthDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colBirthDate, "colBirthDate")
        Me.colBirthDate.Name = "colBirthDate"
        Me.colBirthDate.ReadOnly = True
        Me.colBirthDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colMonths
        '
        Me.colMonths.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colMonths, "colMonths")
        Me.colMonths.Name = "colMonths"
        Me.colMonths.ReadOnly = True
        Me.colMonths.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colAgeMonths
        '
        Me.colAgeMonths.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colAgeMonths, "colAgeMonths")
        Me.colAgeMonths.Name = "colAgeMonths"
        Me.colAgeMonths.ReadOnly = True
        Me.colAgeMonths.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colWeight
        '
        Me.colWeight.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colWeight, "colWeight")
        Me.colWeight.Name = "colWeight"
        Me.colWeight.ReadOnly = True
        Me.colWeight.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colOedema
        '
        Me.colOedema.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colOedema, "colOedema")
        Me.colOedema.Name = "colOedema"
        Me.colOedema.ReadOnly = True
        Me.colOedema.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colMeasure
        '
        Me.colMeasure.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colMeasure, "colMeasure")
        Me.colMeasure.Name = "colMeasure"
        Me.colMeasure.ReadOnly = True
        Me.colMeasure.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colHeight
        '
        Me.colHeight.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colHeight, "colHeight")
        Me.colHeight.Name = "colHeight"
        Me.colHeight.ReadOnly = True
        Me.colHeight.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colWAZ
        '
        Me.colWAZ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colWAZ, "colWAZ")
        Me.colWAZ.Name = "colWAZ"
        Me.colWAZ.ReadOnly = True
        Me.colWAZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colHAZ
        '
        Me.colHAZ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colHAZ, "colHAZ")
        Me.colHAZ.Name = "colHAZ"
        Me.colHAZ.ReadOnly = True
        Me.colHAZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colBAZ
        '
        Me.colBAZ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colBAZ, "colBAZ")
        Me.colBAZ.Name = "colBAZ"
        Me.colBAZ.ReadOnly = True
        Me.colBAZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colFlag
        '
        Me.colFlag.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colFlag, "colFlag")
        Me.colFlag.Name = "colFlag"
        Me.colFlag.ReadOnly = True
        Me.colFlag.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colWtFactor
        '
        Me.colWtFactor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colWtFactor, "colWtFactor")
        Me.colWtFactor.Name = "colWtFactor"
        Me.colWtFactor.ReadOnly = True
        Me.colWtFactor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colEDOB
        '
        Me.colEDOB.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        resources.ApplyResources(Me.colEDOB, "colEDOB")
        Me.colEDOB.Name = "colEDOB"
        Me.colEDOB.ReadOnly = True
        Me.colEDOB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'pnlResults
        '
        Me.pnlResults.Controls.Add(Me.indicatorDisplayPanel)
        resources.ApplyResources(Me.pnlResults, "pnlResults")
        Me.pnlResults.Name = "pnlResults"
        '
        'indicatorDisplayPanel
        '
        resources.ApplyResources(Me.indicatorDisplayPanel, "indicatorDisplayPanel")
        Me.indicatorDisplayPanel.MinimumSize = New System.Drawing.Size(455, 150)
        Me.indicatorDisplayPanel.Name = "indicatorDisplayPanel"
        AddHandler Me.indicatorDisplayPanel.GraphButtonClickedW4A, AddressOf Me.indicatorDisplayPanel_GraphButtonClickedW4A
        AddHandler Me.indicatorDisplayPanel.GraphButtonClickedLH4A, AddressOf Me.indicatorDisplayPanel_GraphButtonClickedLH4A
        AddHandler Me.indicatorDisplayPanel.GraphButtonClickedBMI4A, AddressOf Me.indicatorDisplayPanel_GraphButtonClickedBMI4A
        '
        'tsRecords
        '
        Me.tsRecords.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsRecords.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbRecordsNew, Me.tsbRecordsOpen, Me.tsbRecordsDelete, Me.toolStripSeparator1, Me.tsbRecordsFilter, Me.tsbFilterBack, Me.tslNbRecords})
        resources.ApplyResources(Me.tsRecords, "tsRecords")
        Me.tsRecords.Name = "tsRecords"
        '
        'tsbRecordsNew
        '
        Me.tsbRecordsNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRecordsNew.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_AddNew
        resources.ApplyResources(Me.tsbRecordsNew, "tsbRecordsNew")
        Me.tsbRecordsNew.Name = "tsbRecordsNew"
        AddHandler Me.tsbRecordsNew.Click, AddressOf Me.tsbRecordsNew_Click
        '
        'tsbRecordsOpen
        '
        Me.tsbRecordsOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRecordsOpen.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Open
        resources.ApplyResources(Me.tsbRecordsOpen, "tsbRecordsOpen")
        Me.tsbRecordsOpen.Name = "tsbRecordsOpen"
        AddHandler Me.tsbRecordsOpen.Click, AddressOf Me.tsbRecordsOpen_Click
        '
        'tsbRecordsDelete
        '
        Me.tsbRecordsDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRecordsDelete.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Delete
        resources.ApplyResources(Me.tsbRecordsDelete, "tsbRecordsDelete")
        Me.tsbRecordsDelete.Name = "tsbRecordsDelete"
        AddHandler Me.tsbRecordsDelete.Click, AddressOf Me.tsbRecordsDelete_Click
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        resources.ApplyResources(Me.toolStripSeparator1, "toolStripSeparator1")
        '
        'tsbRecordsFilter
        '
        Me.tsbRecordsFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRecordsFilter.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Filter
        resources.ApplyResources(Me.tsbRecordsFilter, "tsbRecordsFilter")
        Me.tsbRecordsFilter.Name = "tsbRecordsFilter"
        AddHandler Me.tsbRecordsFilter.Click, AddressOf Me.tsbRecordsFilter_Click
        '
        'tsbFilterBack
        '
        Me.tsbFilterBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFilterBack.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_FilterRemove
        resources.ApplyResources(Me.tsbFilterBack, "tsbFilterBack")
        Me.tsbFilterBack.Name = "tsbFilterBack"
        AddHandler Me.tsbFilterBack.Click, AddressOf Me.tsbFilterBack_Click
        '
        'tslNbRecords
        '
        Me.tslNbRecords.Name = "tslNbRecords"
        resources.ApplyResources(Me.tslNbRecords, "tslNbRecords")
        '
        'tabpResults
        '
        Me.tabpResults.BackColor = System.Drawing.SystemColors.Control
        Me.tabpResults.Controls.Add(Me.pnlGraph)
        Me.tabpResults.Controls.Add(Me.tsResults)
        resources.ApplyResources(Me.tabpResults, "tabpResults")
        Me.tabpResults.Name = "tabpResults"
        '
        'pnlGraph
        '
        Me.pnlGraph.Controls.Add(Me.gSurface)
        resources.ApplyResources(Me.pnlGraph, "pnlGraph")
        Me.pnlGraph.Name = "pnlGraph"
        '
        'gSurface
        '
        Me.gSurface.AutoScaleAutoGeneratedAxes = False
        Me.gSurface.AutoScaleTitle = False
        Me.gSurface.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.gSurface.DateTimeToolTip = False
        resources.ApplyResources(Me.gSurface, "gSurface")
        Me.gSurface.Legend = Nothing
        Me.gSurface.LegendZOrder = -1
        Me.gSurface.Name = "gSurface"
        Me.gSurface.RightMenu = Nothing
        Me.gSurface.ShowCoordinates = True
        Me.gSurface.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        Me.gSurface.Title = ""
        Me.gSurface.TitleFont = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.gSurface.XAxis1 = Nothing
        Me.gSurface.XAxis2 = Nothing
        Me.gSurface.YAxis1 = Nothing
        Me.gSurface.YAxis2 = Nothing
        '
        'tsResults
        '
        Me.tsResults.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsResults.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripLabel3, Me.tsComboFilter, Me.toolStripLabel4, Me.tsComboIndicator, Me.toolStripSeparator9, Me.tsbResetGraph, Me.tss4, Me.tsbCopyGraph, Me.tsbPrintGraph})
        resources.ApplyResources(Me.tsResults, "tsResults")
        Me.tsResults.Name = "tsResults"
        '
        'toolStripLabel3
        '
        Me.toolStripLabel3.Name = "toolStripLabel3"
        resources.ApplyResources(Me.toolStripLabel3, "toolStripLabel3")
        '
        'tsComboFilter
        '
        Me.tsComboFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboFilter.Name = "tsComboFilter"
        resources.ApplyResources(Me.tsComboFilter, "tsComboFilter")
        AddHandler Me.tsComboFilter.SelectedIndexChanged, AddressOf Me.tsComboFilter_SelectedIndexChanged
        '
        'toolStripLabel4
        '
        Me.toolStripLabel4.Name = "toolStripLabel4"
        resources.ApplyResources(Me.toolStripLabel4, "toolStripLabel4")
        '
        'tsComboIndicator
        '
        Me.tsComboIndicator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboIndicator.Items.AddRange(New Object() {resources.GetString("tsComboIndicator.Items"), resources.GetString("tsComboIndicator.Items1"), resources.GetString("tsComboIndicator.Items2"), resources.GetString("tsComboIndicator.Items3"), resources.GetString("tsComboIndicator.Items4"), resources.GetString("tsComboIndicator.Items5"), resources.GetString("tsComboIndicator.Items6"), resources.GetString("tsComboIndicator.Items7")})
        Me.tsComboIndicator.Name = "tsComboIndicator"
        resources.ApplyResources(Me.tsComboIndicator, "tsComboIndicator")
        AddHandler Me.tsComboIndicator.SelectedIndexChanged, AddressOf Me.tsComboIndicator_SelectedIndexChanged
        '
        'toolStripSeparator9
        '
        Me.toolStripSeparator9.Name = "toolStripSeparator9"
        resources.ApplyResources(Me.toolStripSeparator9, "toolStripSeparator9")
        '
        'tsbResetGraph
        '
        Me.tsbResetGraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbResetGraph.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_ResetGraph
        resources.ApplyResources(Me.tsbResetGraph, "tsbResetGraph")
        Me.tsbResetGraph.Name = "tsbResetGraph"
        AddHandler Me.tsbResetGraph.Click, AddressOf Me.tsbResetGraph_Click
        '
        'tss4
        '
        Me.tss4.Name = "tss4"
        resources.ApplyResources(Me.tss4, "tss4")
        '
        'tsbCopyGraph
        '
        Me.tsbCopyGraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCopyGraph.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Copy
        resources.ApplyResources(Me.tsbCopyGraph, "tsbCopyGraph")
        Me.tsbCopyGraph.Name = "tsbCopyGraph"
        AddHandler Me.tsbCopyGraph.Click, AddressOf Me.tsbCopyGraph_Click
        '
        'tsbPrintGraph
        '
        Me.tsbPrintGraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintGraph.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Print
        resources.ApplyResources(Me.tsbPrintGraph, "tsbPrintGraph")
        Me.tsbPrintGraph.Name = "tsbPrintGraph"
        AddHandler Me.tsbPrintGraph.Click, AddressOf Me.tsbPrintGraph_Click
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.txtSurveyNotes)
        Me.pnlData.Controls.Add(Me.txtSurveyName)
        Me.pnlData.Controls.Add(Me.label9)
        Me.pnlData.Controls.Add(Me.lblFirstName)
        Me.pnlData.Controls.Add(Me.tsChild)
        resources.ApplyResources(Me.pnlData, "pnlData")
        Me.pnlData.Name = "pnlData"
        '
        'txtSurveyNotes
        '
        resources.ApplyResources(Me.txtSurveyNotes, "txtSurveyNotes")
        Me.txtSurveyNotes.Name = "txtSurveyNotes"
        AddHandler Me.txtSurveyNotes.TextChanged, AddressOf Me.txtSurveyNotes_TextChanged
        '
        'txtSurveyName
        '
        resources.ApplyResources(Me.txtSurveyName, "txtSurveyName")
        Me.txtSurveyName.Name = "txtSurveyName"
        AddHandler Me.txtSurveyName.TextChanged, AddressOf Me.txtSurveyName_TextChanged
        '
        'label9
        '
        resources.ApplyResources(Me.label9, "label9")
        Me.label9.Name = "label9"
        '
        'lblFirstName
        '
        resources.ApplyResources(Me.lblFirstName, "lblFirstName")
        Me.lblFirstName.Name = "lblFirstName"
        '
        'tsChild
        '
        Me.tsChild.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsChild.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsSurveySave, Me.tlsSurveyCancel, Me.toolStripSeparator4, Me.tlsSurveyOptions, Me.toolStripSeparator12, Me.tsbAddData, Me.toolStripSeparator11, Me.tsbCopyToClipboard, Me.tsbExportExcel, Me.tsbReportExcelGlobal})
        resources.ApplyResources(Me.tsChild, "tsChild")
        Me.tsChild.Name = "tsChild"
        '
        'tlsSurveySave
        '
        Me.tlsSurveySave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlsSurveySave.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Save
        resources.ApplyResources(Me.tlsSurveySave, "tlsSurveySave")
        Me.tlsSurveySave.Name = "tlsSurveySave"
        AddHandler Me.tlsSurveySave.Click, AddressOf Me.tsbSurveySave_Click
        '
        'tlsSurveyCancel
        '
        Me.tlsSurveyCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlsSurveyCancel.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Cancel
        resources.ApplyResources(Me.tlsSurveyCancel, "tlsSurveyCancel")
        Me.tlsSurveyCancel.Name = "tlsSurveyCancel"
        AddHandler Me.tlsSurveyCancel.Click, AddressOf Me.tsbSurveyCancel_Click
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        resources.ApplyResources(Me.toolStripSeparator4, "toolStripSeparator4")
        '
        'tlsSurveyOptions
        '
        Me.tlsSurveyOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlsSurveyOptions.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Options
        resources.ApplyResources(Me.tlsSurveyOptions, "tlsSurveyOptions")
        Me.tlsSurveyOptions.Name = "tlsSurveyOptions"
        AddHandler Me.tlsSurveyOptions.Click, AddressOf Me.tsbSurveyOptions_Click
        '
        'toolStripSeparator12
        '
        Me.toolStripSeparator12.Name = "toolStripSeparator12"
        resources.ApplyResources(Me.toolStripSeparator12, "toolStripSeparator12")
        '
        'tsbAddData
        '
        Me.tsbAddData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.tsbAddData, "tsbAddData")
        Me.tsbAddData.Name = "tsbAddData"
        AddHandler Me.tsbAddData.Click, AddressOf Me.tsbAddData_Click
        '
        'toolStripSeparator11
        '
        Me.toolStripSeparator11.Name = "toolStripSeparator11"
        resources.ApplyResources(Me.toolStripSeparator11, "toolStripSeparator11")
        '
        'tsbCopyToClipboard
        '
        Me.tsbCopyToClipboard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCopyToClipboard.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Copy
        resources.ApplyResources(Me.tsbCopyToClipboard, "tsbCopyToClipboard")
        Me.tsbCopyToClipboard.Name = "tsbCopyToClipboard"
        AddHandler Me.tsbCopyToClipboard.Click, AddressOf Me.tsbCopyToClipboard_Click
        '
        'tsbExportExcel
        '
        Me.tsbExportExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExportExcel.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Excel
        resources.ApplyResources(Me.tsbExportExcel, "tsbExportExcel")
        Me.tsbExportExcel.Name = "tsbExportExcel"
        AddHandler Me.tsbExportExcel.Click, AddressOf Me.tsbExportExcel_Click
        '
        'tsbReportExcelGlobal
        '
        Me.tsbReportExcelGlobal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbReportExcelGlobal.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_ExcelDB
        resources.ApplyResources(Me.tsbReportExcelGlobal, "tsbReportExcelGlobal")
        Me.tsbReportExcelGlobal.Name = "tsbReportExcelGlobal"
        AddHandler Me.tsbReportExcelGlobal.Click, AddressOf Me.tsbReportExcelGlobal_Click
        '
        'pnlSelectedChildLabel
        '
        Me.pnlSelectedChildLabel.BackColor = System.Drawing.Color.Gray
        Me.pnlSelectedChildLabel.Controls.Add(Me.lblSurveyTitle)
        resources.ApplyResources(Me.pnlSelectedChildLabel, "pnlSelectedChildLabel")
        Me.pnlSelectedChildLabel.Name = "pnlSelectedChildLabel"
        '
        'lblSurveyTitle
        '
        resources.ApplyResources(Me.lblSurveyTitle, "lblSurveyTitle")
        Me.lblSurveyTitle.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblSurveyTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.lblSurveyTitle.Name = "lblSurveyTitle"
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.individualAssessmentToolStripMenuItem, Me.selectedChildToolStripMenuItem, Me.helpToolStripMenuItem})
        resources.ApplyResources(Me.msMain, "msMain")
        Me.msMain.Name = "msMain"
        '
        'individualAssessmentToolStripMenuItem
        '
        Me.individualAssessmentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miSurveyNew, Me.miDeleteSelected, Me.miSurveyArchive, Me.toolStripSeparator5, Me.miViewArchive, Me.toolStripSeparator6, Me.miSurveyImport, Me.miSurveyExport, Me.toolStripSeparator7, Me.miClose})
        Me.individualAssessmentToolStripMenuItem.Name = "individualAssessmentToolStripMenuItem"
        resources.ApplyResources(Me.individualAssessmentToolStripMenuItem, "individualAssessmentToolStripMenuItem")
        '
        'miSurveyNew
        '
        Me.miSurveyNew.Name = "miSurveyNew"
        resources.ApplyResources(Me.miSurveyNew, "miSurveyNew")
        AddHandler Me.miSurveyNew.Click, AddressOf Me.tsbSurveyNew_Click
        '
        'miDeleteSelected
        '
        Me.miDeleteSelected.Name = "miDeleteSelected"
        resources.ApplyResources(Me.miDeleteSelected, "miDeleteSelected")
        AddHandler Me.miDeleteSelected.Click, AddressOf Me.tsbSurveyDelete_Click
        '
        'miSurveyArchive
        '
        Me.miSurveyArchive.Name = "miSurveyArchive"
        resources.ApplyResources(Me.miSurveyArchive, "miSurveyArchive")
        AddHandler Me.miSurveyArchive.Click, AddressOf Me.tsbSurveyArchive_Click
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        resources.ApplyResources(Me.toolStripSeparator5, "toolStripSeparator5")
        '
        'miViewArchive
        '
        Me.miViewArchive.Name = "miViewArchive"
        resources.ApplyResources(Me.miViewArchive, "miViewArchive")
        AddHandler Me.miViewArchive.Click, AddressOf Me.tsbSurveyViewArchive_Click
        '
        'toolStripSeparator6
        '
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        resources.ApplyResources(Me.toolStripSeparator6, "toolStripSeparator6")
        '
        'miSurveyImport
        '
        Me.miSurveyImport.Name = "miSurveyImport"
        resources.ApplyResources(Me.miSurveyImport, "miSurveyImport")
        AddHandler Me.miSurveyImport.Click, AddressOf Me.miSurveyImport_Click
        '
        'miSurveyExport
        '
        Me.miSurveyExport.Name = "miSurveyExport"
        resources.ApplyResources(Me.miSurveyExport, "miSurveyExport")
        AddHandler Me.miSurveyExport.Click, AddressOf Me.tsbSurveyExport_Click
        '
        'toolStripSeparator7
        '
        Me.toolStripSeparator7.Name = "toolStripSeparator7"
        resources.ApplyResources(Me.toolStripSeparator7, "toolStripSeparator7")
        '
        'miClose
        '
        Me.miClose.Name = "miClose"
        resources.ApplyResources(Me.miClose, "miClose")
        AddHandler Me.miClose.Click, AddressOf Me.miClose_Click
        '
        'selectedChildToolStripMenuItem
        '
        Me.selectedChildToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miSave, Me.miCancel, Me.toolStripSeparator10, Me.miSurveyOptions, Me.miAdditionalData, Me.toolStripSeparator8, Me.miCopyRecords, Me.miReport, Me.miReportGlobal})
        Me.selectedChildToolStripMenuItem.Name = "selectedChildToolStripMenuItem"
        resources.ApplyResources(Me.selectedChildToolStripMenuItem, "selectedChildToolStripMenuItem")
        '
        'miSave
        '
        Me.miSave.Name = "miSave"
        resources.ApplyResources(Me.miSave, "miSave")
        AddHandler Me.miSave.Click, AddressOf Me.tsbSurveySave_Click
        '
        'miCancel
        '
        Me.miCancel.Name = "miCancel"
        resources.ApplyResources(Me.miCancel, "miCancel")
        AddHandler Me.miCancel.Click, AddressOf Me.tsbSurveyCancel_Click
        '
        'toolStripSeparator10
        '
        Me.toolStripSeparator10.Name = "toolStripSeparator10"
        resources.ApplyResources(Me.toolStripSeparator10, "toolStripSeparator10")
        '
        'miSurveyOptions
        '
        Me.miSurveyOptions.Name = "miSurveyOptions"
        resources.ApplyResources(Me.miSurveyOptions, "miSurveyOptions")
        AddHandler Me.miSurveyOptions.Click, AddressOf Me.tsbSurveyOptions_Click
        '
        'miAdditionalData
        '
        Me.miAdditionalData.Name = "miAdditionalData"
        resources.ApplyResources(Me.miAdditionalData, "miAdditionalData")
        AddHandler Me.miAdditionalData.Click, AddressOf Me.tsbAddData_Click
        '
        'toolStripSeparator8
        '
        Me.toolStripSeparator8.Name = "toolStripSeparator8"
        resources.ApplyResources(Me.toolStripSeparator8, "toolStripSeparator8")
        '
        'miCopyRecords
        '
        Me.miCopyRecords.Name = "miCopyRecords"
        resources.ApplyResources(Me.miCopyRecords, "miCopyRecords")
        AddHandler Me.miCopyRecords.Click, AddressOf Me.tsbCopyToClipboard_Click
        '
        'miReport
        '
        Me.miReport.Name = "miReport"
        resources.ApplyResources(Me.miReport, "miReport")
        AddHandler Me.miReport.Click, AddressOf Me.tsbExportExcel_Click
        '
        'miReportGlobal
        '
        Me.miReportGlobal.Name = "miReportGlobal"
        resources.ApplyResources(Me.miReportGlobal, "miReportGlobal")
        AddHandler Me.miReportGlobal.Click, AddressOf Me.tsbReportExcelGlobal_Click
        '
        'helpToolStripMenuItem
        '
        Me.helpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miHelp})
        Me.helpToolStripMenuItem.Name = "helpToolStripMenuItem"
        resources.ApplyResources(Me.helpToolStripMenuItem, "helpToolStripMenuItem")
        '
        'miHelp
        '
        Me.miHelp.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Help_16
        Me.miHelp.Name = "miHelp"
        resources.ApplyResources(Me.miHelp, "miHelp")
        AddHandler Me.miHelp.Click, AddressOf Me.miHelp_Click
        '
        'openFileDialog
        '
        resources.ApplyResources(Me.openFileDialog, "openFileDialog")
        '
        'saveFileDialog
        '
        resources.ApplyResources(Me.saveFileDialog, "saveFileDialog")
        '
        'sfdReport
        '
        Me.sfdReport.FileName = "Report.txt"
        resources.ApplyResources(Me.sfdReport, "sfdReport")
        '
        'NSMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.msMain)
        Me.KeyPreview = True
        Me.Name = "NSMain"
        AddHandler Me.Load, AddressOf Me.NSMain_Load
        AddHandler Me.FormClosing, AddressOf Me.NSMain_FormClosing
        AddHandler Me.KeyDown, AddressOf Me.NSMain_KeyDown
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlLeftContent.ResumeLayout(False)
        Me.pnlLeftContent.PerformLayout()
        Me.pnlBottomButtons.ResumeLayout(False)
        Me.tsChildren.ResumeLayout(False)
        Me.tsChildren.PerformLayout()
        Me.pnlChildrenLabel.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.tabNutriSurvey.ResumeLayout(False)
        Me.tabData.ResumeLayout(False)
        Me.tabData.PerformLayout()
        CType(Me.dgvRecords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlResults.ResumeLayout(False)
        Me.tsRecords.ResumeLayout(False)
        Me.tsRecords.PerformLayout()
        Me.tabpResults.ResumeLayout(False)
        Me.tabpResults.PerformLayout()
        Me.pnlGraph.ResumeLayout(False)
        Me.tsResults.ResumeLayout(False)
        Me.tsResults.PerformLayout()
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.tsChild.ResumeLayout(False)
        Me.tsChild.PerformLayout()
        Me.pnlSelectedChildLabel.ResumeLayout(False)
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
