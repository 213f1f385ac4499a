Imports RaltaDex.PC.Controls

Namespace Forms
    Partial Class IAVisitDialog
        Inherits RaltaDex.PC.Controls.FormX

        'Form overrides dispose to clean up the component list.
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
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IAVisitDialog))
            Me.panel1 = New System.Windows.Forms.Panel
            Me.rbRecumbent = New System.Windows.Forms.RadioButton
            Me.rbStanding = New System.Windows.Forms.RadioButton
            Me.txtNotes = New System.Windows.Forms.TextBox
            Me.label9 = New System.Windows.Forms.Label
            Me.groupBox1 = New System.Windows.Forms.GroupBox
            Me.pnlAdditionalData = New System.Windows.Forms.Panel
            Me.lblBMI = New System.Windows.Forms.Label
            Me.lblOedema = New System.Windows.Forms.Label
            Me.rbOedemaNo = New System.Windows.Forms.RadioButton
            Me.rbOedemaYes = New System.Windows.Forms.RadioButton
            Me.lblMeasure = New System.Windows.Forms.Label
            Me.nudWeight = New RaltaDex.PC.Controls.NumericUpDownX
            Me.nudLength = New RaltaDex.PC.Controls.NumericUpDownX
            Me.label14 = New System.Windows.Forms.Label
            Me.lblInWeight = New System.Windows.Forms.Label
            Me.lblInHeight = New System.Windows.Forms.Label
            Me.dtpDateOfVisit = New System.Windows.Forms.DateTimePicker
            Me.lblDateOfBirth = New System.Windows.Forms.Label
            Me.label11 = New System.Windows.Forms.Label
            Me.label1 = New System.Windows.Forms.Label
            Me.btnCancel = New System.Windows.Forms.Button
            Me.btnSave = New System.Windows.Forms.Button
            Me.toolStrip1 = New System.Windows.Forms.ToolStrip
            Me.tsbMMGraph = New System.Windows.Forms.ToolStripButton
            Me.panel1.SuspendLayout()
            Me.groupBox1.SuspendLayout()
            CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudLength, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.toolStrip1.SuspendLayout()
            Me.SuspendLayout()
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
            AddHandler Me.rbStanding.CheckedChanged, New System.EventHandler(AddressOf Me.rbStanding_CheckedChanged)
            '
            'txtNotes
            '
            resources.ApplyResources(Me.txtNotes, "txtNotes")
            Me.txtNotes.Name = "txtNotes"
            '
            'label9
            '
            resources.ApplyResources(Me.label9, "label9")
            Me.label9.Name = "label9"
            '
            'groupBox1
            '
            Me.groupBox1.Controls.Add(Me.pnlAdditionalData)
            resources.ApplyResources(Me.groupBox1, "groupBox1")
            Me.groupBox1.Name = "groupBox1"
            Me.groupBox1.TabStop = False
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
            AddHandler Me.rbOedemaNo.CheckedChanged, New System.EventHandler(AddressOf Me.rbOedemaNo_CheckedChanged)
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
            '
            'nudLength
            '
            Me.nudLength.DecimalPlaces = 2
            Me.nudLength.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
            Me.nudLength.IsNullable = True
            resources.ApplyResources(Me.nudLength, "nudLength")
            Me.nudLength.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
            Me.nudLength.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudLength.Name = "nudLength"
            Me.nudLength.Value = Nothing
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
            AddHandler Me.dtpDateOfVisit.ValueChanged, New System.EventHandler(AddressOf Me.dtpDateOfVisit_ValueChanged)
            '
            'lblDateOfBirth
            '
            resources.ApplyResources(Me.lblDateOfBirth, "lblDateOfBirth")
            Me.lblDateOfBirth.Name = "lblDateOfBirth"
            '
            'label11
            '
            resources.ApplyResources(Me.label11, "label11")
            Me.label11.Name = "label11"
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
            'IAVisitDialog
            '
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.toolStrip1)
            Me.Controls.Add(Me.panel1)
            Me.Controls.Add(Me.txtNotes)
            Me.Controls.Add(Me.label9)
            Me.Controls.Add(Me.groupBox1)
            Me.Controls.Add(Me.lblBMI)
            Me.Controls.Add(Me.lblOedema)
            Me.Controls.Add(Me.rbOedemaNo)
            Me.Controls.Add(Me.rbOedemaYes)
            Me.Controls.Add(Me.lblMeasure)
            Me.Controls.Add(Me.nudWeight)
            Me.Controls.Add(Me.nudLength)
            Me.Controls.Add(Me.label14)
            Me.Controls.Add(Me.lblInWeight)
            Me.Controls.Add(Me.lblInHeight)
            Me.Controls.Add(Me.dtpDateOfVisit)
            Me.Controls.Add(Me.lblDateOfBirth)
            Me.Controls.Add(Me.label11)
            Me.Controls.Add(Me.label1)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnSave)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "IAVisitDialog"
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            AddHandler Me.Load, New System.EventHandler(AddressOf Me.IAVisitDialog_Load)
            Me.panel1.ResumeLayout(False)
            Me.panel1.PerformLayout()
            Me.groupBox1.ResumeLayout(False)
            CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudLength, System.ComponentModel.ISupportInitialize).EndInit()
            Me.toolStrip1.ResumeLayout(False)
            Me.toolStrip1.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Private dtpDateOfVisit As System.Windows.Forms.DateTimePicker
        Private WithEvents label1 As System.Windows.Forms.Label
        Private WithEvents btnCancel As System.Windows.Forms.Button
        Private WithEvents btnSave As System.Windows.Forms.Button
        Private lblDateOfBirth As System.Windows.Forms.Label
        Private WithEvents label11 As System.Windows.Forms.Label
        Private lblBMI As System.Windows.Forms.Label
        Private WithEvents lblOedema As System.Windows.Forms.Label
        Private WithEvents rbOedemaNo As System.Windows.Forms.RadioButton
        Private WithEvents rbOedemaYes As System.Windows.Forms.RadioButton
        Private WithEvents rbRecumbent As System.Windows.Forms.RadioButton
        Private WithEvents rbStanding As System.Windows.Forms.RadioButton
        Private WithEvents lblMeasure As System.Windows.Forms.Label
        Private WithEvents nudWeight As PC.Controls.NumericUpDownX
        Private WithEvents nudLength As PC.Controls.NumericUpDownX
        Private WithEvents label14 As System.Windows.Forms.Label
        Private WithEvents lblInWeight As System.Windows.Forms.Label
        Private WithEvents lblInHeight As System.Windows.Forms.Label
        Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
        Private WithEvents txtNotes As System.Windows.Forms.TextBox
        Private WithEvents label9 As System.Windows.Forms.Label
        Private WithEvents panel1 As System.Windows.Forms.Panel
        Private WithEvents pnlAdditionalData As System.Windows.Forms.Panel
        Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
        Private WithEvents tsbMMGraph As System.Windows.Forms.ToolStripButton
    End Class
End Namespace
