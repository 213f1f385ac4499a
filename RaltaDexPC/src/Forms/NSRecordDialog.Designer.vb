Imports RaltaDex.PC.Controls
Namespace Forms
Partial Class NSRecordDialog
    Inherits RaltaDex.PC.Controls.FormX

    'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NSRecordDialog))
        Me.nudHeight = New RaltaDex.PC.Controls.NumericUpDownX()
        Me.nudWeight = New RaltaDex.PC.Controls.NumericUpDownX()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.rbRecumbent = New System.Windows.Forms.RadioButton()
        Me.rbStanding = New System.Windows.Forms.RadioButton()
        Me.groupBox4 = New System.Windows.Forms.GroupBox()
        Me.cbDateIsUnknown = New System.Windows.Forms.CheckBox()
        Me.lblAge = New System.Windows.Forms.Label()
        Me.cbDateIsApprox = New System.Windows.Forms.CheckBox()
        Me.dtpDateOfBirth = New System.Windows.Forms.DateTimePicker()
        Me.label18 = New System.Windows.Forms.Label()
        Me.groupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbSexMale = New System.Windows.Forms.RadioButton()
        Me.nudRecordID = New RaltaDex.PC.Controls.NumericUpDownX()
        Me.nudWtFactor = New RaltaDex.PC.Controls.NumericUpDownX()
        Me.nudHousehold = New RaltaDex.PC.Controls.NumericUpDownX()
        Me.lblWtFactor = New System.Windows.Forms.Label()
        Me.nudTeam = New RaltaDex.PC.Controls.NumericUpDownX()
        Me.nudCluster = New RaltaDex.PC.Controls.NumericUpDownX()
        Me.rbSexFemale = New System.Windows.Forms.RadioButton()
        Me.label2 = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.label17 = New System.Windows.Forms.Label()
        Me.lblSex = New System.Windows.Forms.Label()
        Me.label16 = New System.Windows.Forms.Label()
        Me.label11 = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.label15 = New System.Windows.Forms.Label()
        Me.label12 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.nudAge = New RaltaDex.PC.Controls.NumericUpDownX()
        Me.label9 = New System.Windows.Forms.Label()
        Me.grpAdditionalData = New System.Windows.Forms.GroupBox()
        Me.pnlAdditionalData = New System.Windows.Forms.Panel()
        Me.lblBMI = New System.Windows.Forms.Label()
        Me.lblOedema = New System.Windows.Forms.Label()
        Me.rbOedemaNo = New System.Windows.Forms.RadioButton()
        Me.rbOedemaYes = New System.Windows.Forms.RadioButton()
        Me.lblMeasure = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label14 = New System.Windows.Forms.Label()
        Me.lblInWeight = New System.Windows.Forms.Label()
        Me.lblInHeight = New System.Windows.Forms.Label()
        Me.dtpDateOfVisit = New RaltaDex.PC.Controls.NullableDateTimePicker()
        Me.label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbMMGraph = New System.Windows.Forms.ToolStripButton()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel1.SuspendLayout()
        Me.groupBox4.SuspendLayout()
        Me.groupBox3.SuspendLayout()
        CType(Me.nudRecordID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWtFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHousehold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTeam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCluster, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAdditionalData.SuspendLayout()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'nudHeight
        '
        Me.nudHeight.DecimalPlaces = 2
        Me.nudHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeight.IsNullable = True
        resources.ApplyResources(Me.nudHeight, "nudHeight")
        Me.nudHeight.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudHeight.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Value = Nothing
        AddHandler Me.nudHeight.ValueChanged, New System.EventHandler(AddressOf Me.nudHeight_ValueChanged)
        '
        'nudWeight
        '
        Me.nudWeight.DecimalPlaces = 2
        Me.nudWeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWeight.IsNullable = True
        resources.ApplyResources(Me.nudWeight, "nudWeight")
        Me.nudWeight.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudWeight.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.nudWeight.Name = "nudWeight"
        Me.nudWeight.Value = Nothing
        AddHandler Me.nudWeight.ValueChanged, New System.EventHandler(AddressOf Me.nudWeight_ValueChanged)
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.rbRecumbent)
        Me.panel1.Controls.Add(Me.rbStanding)
        resources.ApplyResources(Me.panel1, "panel1")
        Me.panel1.Name = "panel1"
        '
        'rbRecumbent
        '
        resources.ApplyResources(Me.rbRecumbent, "rbRecumbent")
        Me.rbRecumbent.Name = "rbRecumbent"
        Me.rbRecumbent.Tag = "Recumbent"
        Me.rbRecumbent.UseVisualStyleBackColor = True
        AddHandler Me.rbRecumbent.CheckedChanged, New System.EventHandler(AddressOf Me.rbRecumbent_CheckedChanged)
        '
        'rbStanding
        '
        resources.ApplyResources(Me.rbStanding, "rbStanding")
        Me.rbStanding.Checked = True
        Me.rbStanding.Name = "rbStanding"
        Me.rbStanding.TabStop = True
        Me.rbStanding.Tag = "Recumbent"
        Me.rbStanding.UseVisualStyleBackColor = True
        AddHandler Me.rbStanding.CheckedChanged, New System.EventHandler(AddressOf Me.rbRecumbent_CheckedChanged)
        '
        'groupBox4
        '
        Me.groupBox4.Controls.Add(Me.cbDateIsUnknown)
        Me.groupBox4.Controls.Add(Me.lblAge)
        Me.groupBox4.Controls.Add(Me.cbDateIsApprox)
        Me.groupBox4.Controls.Add(Me.dtpDateOfBirth)
        Me.groupBox4.Controls.Add(Me.label18)
        resources.ApplyResources(Me.groupBox4, "groupBox4")
        Me.groupBox4.Name = "groupBox4"
        Me.groupBox4.TabStop = False
        '
        'cbDateIsUnknown
        '
        resources.ApplyResources(Me.cbDateIsUnknown, "cbDateIsUnknown")
        Me.cbDateIsUnknown.Name = "cbDateIsUnknown"
        Me.cbDateIsUnknown.UseVisualStyleBackColor = True
        AddHandler Me.cbDateIsUnknown.CheckedChanged, New System.EventHandler(AddressOf Me.cbDateIsUnknown_CheckedChanged)
        '
        'lblAge
        '
        resources.ApplyResources(Me.lblAge, "lblAge")
        Me.lblAge.Name = "lblAge"
        '
        'cbDateIsApprox
        '
        resources.ApplyResources(Me.cbDateIsApprox, "cbDateIsApprox")
        Me.cbDateIsApprox.Name = "cbDateIsApprox"
        Me.cbDateIsApprox.UseVisualStyleBackColor = True
        AddHandler Me.cbDateIsApprox.CheckedChanged, New System.EventHandler(AddressOf Me.cbDateIsApprox_CheckedChanged)
        '
        'dtpDateOfBirth
        '
        Me.dtpDateOfBirth.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpDateOfBirth, "dtpDateOfBirth")
        Me.dtpDateOfBirth.Name = "dtpDateOfBirth"
        AddHandler Me.dtpDateOfBirth.ValueChanged, New System.EventHandler(AddressOf Me.dtpDateOfBirth_ValueChanged)
        '
        'label18
        '
        resources.ApplyResources(Me.label18, "label18")
        Me.label18.Name = "label18"
        '
        'groupBox3
        '
        Me.groupBox3.Controls.Add(Me.rbSexMale)
        Me.groupBox3.Controls.Add(Me.nudRecordID)
        Me.groupBox3.Controls.Add(Me.nudWtFactor)
        Me.groupBox3.Controls.Add(Me.nudHousehold)
        Me.groupBox3.Controls.Add(Me.lblWtFactor)
        Me.groupBox3.Controls.Add(Me.nudTeam)
        Me.groupBox3.Controls.Add(Me.nudCluster)
        Me.groupBox3.Controls.Add(Me.rbSexFemale)
        Me.groupBox3.Controls.Add(Me.label2)
        Me.groupBox3.Controls.Add(Me.txtLastName)
        Me.groupBox3.Controls.Add(Me.label17)
        Me.groupBox3.Controls.Add(Me.lblSex)
        Me.groupBox3.Controls.Add(Me.label16)
        Me.groupBox3.Controls.Add(Me.label11)
        Me.groupBox3.Controls.Add(Me.txtFirstName)
        Me.groupBox3.Controls.Add(Me.label15)
        Me.groupBox3.Controls.Add(Me.label12)
        resources.ApplyResources(Me.groupBox3, "groupBox3")
        Me.groupBox3.Name = "groupBox3"
        Me.groupBox3.TabStop = False
        '
        'rbSexMale
        '
        resources.ApplyResources(Me.rbSexMale, "rbSexMale")
        Me.rbSexMale.Name = "rbSexMale"
        Me.rbSexMale.TabStop = True
        Me.rbSexMale.UseVisualStyleBackColor = True
        '
        'nudRecordID
        '
        Me.nudRecordID.IsNullable = True
        resources.ApplyResources(Me.nudRecordID, "nudRecordID")
        Me.nudRecordID.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.nudRecordID.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.nudRecordID.Name = "nudRecordID"
        Me.nudRecordID.Value = Nothing
        '
        'nudWtFactor
        '
        Me.nudWtFactor.DecimalPlaces = 16
        Me.nudWtFactor.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWtFactor.IsNullable = False
        resources.ApplyResources(Me.nudWtFactor, "nudWtFactor")
        Me.nudWtFactor.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.nudWtFactor.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.nudWtFactor.Name = "nudWtFactor"
        Me.nudWtFactor.Value = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        '
        'nudHousehold
        '
        Me.nudHousehold.IsNullable = True
        resources.ApplyResources(Me.nudHousehold, "nudHousehold")
        Me.nudHousehold.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.nudHousehold.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.nudHousehold.Name = "nudHousehold"
        Me.nudHousehold.Value = Nothing
        '
        'lblWtFactor
        '
        resources.ApplyResources(Me.lblWtFactor, "lblWtFactor")
        Me.lblWtFactor.Name = "lblWtFactor"
        '
        'nudTeam
        '
        Me.nudTeam.IsNullable = True
        resources.ApplyResources(Me.nudTeam, "nudTeam")
        Me.nudTeam.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.nudTeam.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.nudTeam.Name = "nudTeam"
        Me.nudTeam.Value = Nothing
        '
        'nudCluster
        '
        Me.nudCluster.IsNullable = True
        resources.ApplyResources(Me.nudCluster, "nudCluster")
        Me.nudCluster.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.nudCluster.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.nudCluster.Name = "nudCluster"
        Me.nudCluster.Value = Nothing
        '
        'rbSexFemale
        '
        resources.ApplyResources(Me.rbSexFemale, "rbSexFemale")
        Me.rbSexFemale.Checked = True
        Me.rbSexFemale.Name = "rbSexFemale"
        Me.rbSexFemale.TabStop = True
        Me.rbSexFemale.UseVisualStyleBackColor = True
        '
        'label2
        '
        resources.ApplyResources(Me.label2, "label2")
        Me.label2.Name = "label2"
        '
        'txtLastName
        '
        resources.ApplyResources(Me.txtLastName, "txtLastName")
        Me.txtLastName.Name = "txtLastName"
        '
        'label17
        '
        resources.ApplyResources(Me.label17, "label17")
        Me.label17.Name = "label17"
        '
        'lblSex
        '
        resources.ApplyResources(Me.lblSex, "lblSex")
        Me.lblSex.Name = "lblSex"
        '
        'label16
        '
        resources.ApplyResources(Me.label16, "label16")
        Me.label16.Name = "label16"
        '
        'label11
        '
        resources.ApplyResources(Me.label11, "label11")
        Me.label11.Name = "label11"
        '
        'txtFirstName
        '
        resources.ApplyResources(Me.txtFirstName, "txtFirstName")
        Me.txtFirstName.Name = "txtFirstName"
        '
        'label15
        '
        resources.ApplyResources(Me.label15, "label15")
        Me.label15.Name = "label15"
        '
        'label12
        '
        resources.ApplyResources(Me.label12, "label12")
        Me.label12.Name = "label12"
        '
        'txtNotes
        '
        resources.ApplyResources(Me.txtNotes, "txtNotes")
        Me.txtNotes.Name = "txtNotes"
        '
        'nudAge
        '
        Me.nudAge.DecimalPlaces = 2
        Me.nudAge.IsNullable = True
        resources.ApplyResources(Me.nudAge, "nudAge")
        Me.nudAge.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.nudAge.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
        Me.nudAge.Name = "nudAge"
        Me.nudAge.Value = Nothing
        AddHandler Me.nudAge.ValueChanged, New System.EventHandler(AddressOf Me.dtpDateOfVisit_ValueChanged)
        '
        'label9
        '
        resources.ApplyResources(Me.label9, "label9")
        Me.label9.Name = "label9"
        '
        'grpAdditionalData
        '
        resources.ApplyResources(Me.grpAdditionalData, "grpAdditionalData")
        Me.grpAdditionalData.Controls.Add(Me.pnlAdditionalData)
        Me.grpAdditionalData.Name = "grpAdditionalData"
        Me.grpAdditionalData.TabStop = False
        '
        'pnlAdditionalData
        '
        resources.ApplyResources(Me.pnlAdditionalData, "pnlAdditionalData")
        Me.pnlAdditionalData.Name = "pnlAdditionalData"
        '
        'lblBMI
        '
        resources.ApplyResources(Me.lblBMI, "lblBMI")
        Me.lblBMI.Name = "lblBMI"
        '
        'lblOedema
        '
        resources.ApplyResources(Me.lblOedema, "lblOedema")
        Me.lblOedema.Name = "lblOedema"
        '
        'rbOedemaNo
        '
        resources.ApplyResources(Me.rbOedemaNo, "rbOedemaNo")
        Me.rbOedemaNo.Checked = True
        Me.rbOedemaNo.Name = "rbOedemaNo"
        Me.rbOedemaNo.TabStop = True
        Me.rbOedemaNo.UseVisualStyleBackColor = True
        '
        'rbOedemaYes
        '
        resources.ApplyResources(Me.rbOedemaYes, "rbOedemaYes")
        Me.rbOedemaYes.Name = "rbOedemaYes"
        Me.rbOedemaYes.Tag = "Oedema"
        Me.rbOedemaYes.UseVisualStyleBackColor = True
        AddHandler Me.rbOedemaYes.CheckedChanged, New System.EventHandler(AddressOf Me.rbOedemaYes_CheckedChanged)
        '
        'lblMeasure
        '
        resources.ApplyResources(Me.lblMeasure, "lblMeasure")
        Me.lblMeasure.Name = "lblMeasure"
        '
        'label3
        '
        resources.ApplyResources(Me.label3, "label3")
        Me.label3.Name = "label3"
        '
        'label14
        '
        resources.ApplyResources(Me.label14, "label14")
        Me.label14.Name = "label14"
        '
        'lblInWeight
        '
        resources.ApplyResources(Me.lblInWeight, "lblInWeight")
        Me.lblInWeight.Name = "lblInWeight"
        '
        'lblInHeight
        '
        resources.ApplyResources(Me.lblInHeight, "lblInHeight")
        Me.lblInHeight.Name = "lblInHeight"
        '
        'dtpDateOfVisit
        '
        Me.dtpDateOfVisit.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpDateOfVisit, "dtpDateOfVisit")
        Me.dtpDateOfVisit.Name = "dtpDateOfVisit"
        Me.dtpDateOfVisit.Value = Nothing
        AddHandler Me.dtpDateOfVisit.ValueChanged, New System.EventHandler(AddressOf Me.dtpDateOfVisit_ValueChanged)
        '
        'label1
        '
        resources.ApplyResources(Me.label1, "label1")
        Me.label1.Name = "label1"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        AddHandler Me.btnCancel.Click, New System.EventHandler(AddressOf Me.btnCancel_Click)
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = True
        AddHandler Me.btnSave.Click, New System.EventHandler(AddressOf Me.btnSave_Click)
        '
        'toolStrip1
        '
        Me.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbMMGraph})
        resources.ApplyResources(Me.toolStrip1, "toolStrip1")
        Me.toolStrip1.Name = "toolStrip1"
        '
        'tsbMMGraph
        '
        Me.tsbMMGraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMMGraph.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Graphs
        resources.ApplyResources(Me.tsbMMGraph, "tsbMMGraph")
        Me.tsbMMGraph.Name = "tsbMMGraph"
        AddHandler Me.tsbMMGraph.Click, New System.EventHandler(AddressOf Me.tsbMMGraph_Click)
        '
        'NSRecordDialog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.nudHeight)
        Me.Controls.Add(Me.nudWeight)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.groupBox4)
        Me.Controls.Add(Me.groupBox3)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.nudAge)
        Me.Controls.Add(Me.label9)
        Me.Controls.Add(Me.grpAdditionalData)
        Me.Controls.Add(Me.lblBMI)
        Me.Controls.Add(Me.lblOedema)
        Me.Controls.Add(Me.rbOedemaNo)
        Me.Controls.Add(Me.rbOedemaYes)
        Me.Controls.Add(Me.lblMeasure)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label14)
        Me.Controls.Add(Me.lblInWeight)
        Me.Controls.Add(Me.lblInHeight)
        Me.Controls.Add(Me.dtpDateOfVisit)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NSRecordDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        AddHandler Me.Load, New System.EventHandler(AddressOf Me.NSRecordDialog_Load)
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.groupBox4.ResumeLayout(False)
        Me.groupBox4.PerformLayout()
        Me.groupBox3.ResumeLayout(False)
        Me.groupBox3.PerformLayout()
        CType(Me.nudRecordID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWtFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHousehold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTeam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCluster, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAdditionalData.ResumeLayout(False)
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private dtpDateOfVisit As RaltaDex.PC.Controls.NullableDateTimePicker
    Private label1 As System.Windows.Forms.Label
    Private btnCancel As System.Windows.Forms.Button
    Private btnSave As System.Windows.Forms.Button
    Private lblBMI As System.Windows.Forms.Label
    Private lblOedema As System.Windows.Forms.Label
    Private rbOedemaNo As System.Windows.Forms.RadioButton
    Private rbOedemaYes As System.Windows.Forms.RadioButton
    Private rbRecumbent As System.Windows.Forms.RadioButton
    Private rbStanding As System.Windows.Forms.RadioButton
    Private lblMeasure As System.Windows.Forms.Label
    Private label14 As System.Windows.Forms.Label
    Private lblInWeight As System.Windows.Forms.Label
    Private lblInHeight As System.Windows.Forms.Label
    Private grpAdditionalData As System.Windows.Forms.GroupBox
    Private txtNotes As System.Windows.Forms.TextBox
    Private label9 As System.Windows.Forms.Label
    Private groupBox3 As System.Windows.Forms.GroupBox
    Private txtLastName As System.Windows.Forms.TextBox
    Private label17 As System.Windows.Forms.Label
    Private label16 As System.Windows.Forms.Label
    Private label11 As System.Windows.Forms.Label
    Private txtFirstName As System.Windows.Forms.TextBox
    Private label15 As System.Windows.Forms.Label
    Private label12 As System.Windows.Forms.Label
    Private groupBox4 As System.Windows.Forms.GroupBox
    Private lblAge As System.Windows.Forms.Label
    Private cbDateIsApprox As System.Windows.Forms.CheckBox
    Private dtpDateOfBirth As System.Windows.Forms.DateTimePicker
    Private label18 As System.Windows.Forms.Label
    Private panel1 As System.Windows.Forms.Panel
    Private pnlAdditionalData As System.Windows.Forms.Panel
    Private rbSexMale As System.Windows.Forms.RadioButton
    Private rbSexFemale As System.Windows.Forms.RadioButton
    Private lblSex As System.Windows.Forms.Label
    Private lblWtFactor As System.Windows.Forms.Label
    Private nudWtFactor As NumericUpDownX
    Private toolStrip1 As System.Windows.Forms.ToolStrip
    Private tsbMMGraph As System.Windows.Forms.ToolStripButton
    Private nudHeight As NumericUpDownX
    Private nudWeight As NumericUpDownX
    Private nudHousehold As NumericUpDownX
    Private nudTeam As NumericUpDownX
    Private nudCluster As NumericUpDownX
    Private nudRecordID As NumericUpDownX
    Private label2 As System.Windows.Forms.Label
    Private nudAge As NumericUpDownX
    Private label3 As System.Windows.Forms.Label
    Private cbDateIsUnknown As System.Windows.Forms.CheckBox
End Class
End Namespace
