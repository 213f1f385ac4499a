Namespace Forms
    Partial Class NSOptionsDialog
        Inherits RaltaDex.PC.Controls.FormX

        ''' <summary>
        ''' Required designer variable.
        ''' </summary>
        Private components As System.ComponentModel.IContainer = Nothing

        ''' <summary>
        ''' Clean up any resources being used.
        ''' </summary>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' Required method for Designer support - do not modify
        ''' the contents of this method with the code editor.
        ''' </summary>
        Private Sub InitializeComponent()
            Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(NSOptionsDialog))
            Me.groupBox1 = New System.Windows.Forms.GroupBox()
            Me.label29 = New System.Windows.Forms.Label()
            Me.label22 = New System.Windows.Forms.Label()
            Me.label1 = New System.Windows.Forms.Label()
            Me.label28 = New System.Windows.Forms.Label()
            Me.label21 = New System.Windows.Forms.Label()
            Me.label8 = New System.Windows.Forms.Label()
            Me.label27 = New System.Windows.Forms.Label()
            Me.label20 = New System.Windows.Forms.Label()
            Me.label7 = New System.Windows.Forms.Label()
            Me.label26 = New System.Windows.Forms.Label()
            Me.label19 = New System.Windows.Forms.Label()
            Me.label6 = New System.Windows.Forms.Label()
            Me.label25 = New System.Windows.Forms.Label()
            Me.label18 = New System.Windows.Forms.Label()
            Me.label5 = New System.Windows.Forms.Label()
            Me.label24 = New System.Windows.Forms.Label()
            Me.label15 = New System.Windows.Forms.Label()
            Me.label4 = New System.Windows.Forms.Label()
            Me.label23 = New System.Windows.Forms.Label()
            Me.label2 = New System.Windows.Forms.Label()
            Me.label3 = New System.Windows.Forms.Label()
            Me.nudAgeGroup20L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup13L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup6L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup19L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup12L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup5L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup20 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup13 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup6 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup19 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup12 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup5 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup18L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup11L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup4L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup18 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup11 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup4 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup17L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup10L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup3L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup17 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup10 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup3 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup16L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup9L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup2L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup16 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup9 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup2 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup15L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup8L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup1L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup15 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup8 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup1 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup14L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup7L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup0L = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup14 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup7 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudAgeGroup0 = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.gbAutoID = New System.Windows.Forms.GroupBox()
            Me.cbHousehold = New System.Windows.Forms.CheckBox()
            Me.cbID = New System.Windows.Forms.CheckBox()
            Me.cbTeam = New System.Windows.Forms.CheckBox()
            Me.cbCluster = New System.Windows.Forms.CheckBox()
            Me.btnOk = New System.Windows.Forms.Button()
            Me.btnReset = New System.Windows.Forms.Button()
            Me.groupBox2 = New System.Windows.Forms.GroupBox()
            Me.label17 = New System.Windows.Forms.Label()
            Me.label16 = New System.Windows.Forms.Label()
            Me.lblBMI4ARef = New System.Windows.Forms.Label()
            Me.nudW4AMaxRef = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.lblBMI4AStd = New System.Windows.Forms.Label()
            Me.nudH4AMaxRef = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudW4AMaxStd = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.label14 = New System.Windows.Forms.Label()
            Me.nudH4AMaxStd = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudBMI4AMaxRef = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.label11 = New System.Windows.Forms.Label()
            Me.label13 = New System.Windows.Forms.Label()
            Me.nudBMI4AMaxStd = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.label12 = New System.Windows.Forms.Label()
            Me.label10 = New System.Windows.Forms.Label()
            Me.lblH4ARef = New System.Windows.Forms.Label()
            Me.label9 = New System.Windows.Forms.Label()
            Me.lblW4ARef = New System.Windows.Forms.Label()
            Me.lblH4AStd = New System.Windows.Forms.Label()
            Me.nudBMI4AMinRef = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.lblW4AStd = New System.Windows.Forms.Label()
            Me.nudH4AMinRef = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudBMI4AMinStd = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudW4AMinRef = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudH4AMinStd = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.nudW4AMinStd = New RaltaDex.PC.Controls.NumericUpDownX()
            Me.groupBox1.SuspendLayout()
            CType(Me.nudAgeGroup20L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup13L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup6L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup19L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup12L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup5L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup20, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup13, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup6, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup19, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup12, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup18L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup11L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup4L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup18, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup11, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup17L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup10L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup3L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup17, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup10, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup16L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup9L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup2L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup16, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup9, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup15L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup8L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup1L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup15, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup8, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup14L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup7L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup0L, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup14, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup7, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudAgeGroup0, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.gbAutoID.SuspendLayout()
            Me.groupBox2.SuspendLayout()
            CType(Me.nudW4AMaxRef, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudH4AMaxRef, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudW4AMaxStd, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudH4AMaxStd, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudBMI4AMaxRef, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudBMI4AMaxStd, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudBMI4AMinRef, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudH4AMinRef, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudBMI4AMinStd, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudW4AMinRef, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudH4AMinStd, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudW4AMinStd, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'groupBox1
            '
            Me.groupBox1.Controls.Add(Me.label29)
            Me.groupBox1.Controls.Add(Me.label22)
            Me.groupBox1.Controls.Add(Me.label1)
            Me.groupBox1.Controls.Add(Me.label28)
            Me.groupBox1.Controls.Add(Me.label21)
            Me.groupBox1.Controls.Add(Me.label8)
            Me.groupBox1.Controls.Add(Me.label27)
            Me.groupBox1.Controls.Add(Me.label20)
            Me.groupBox1.Controls.Add(Me.label7)
            Me.groupBox1.Controls.Add(Me.label26)
            Me.groupBox1.Controls.Add(Me.label19)
            Me.groupBox1.Controls.Add(Me.label6)
            Me.groupBox1.Controls.Add(Me.label25)
            Me.groupBox1.Controls.Add(Me.label18)
            Me.groupBox1.Controls.Add(Me.label5)
            Me.groupBox1.Controls.Add(Me.label24)
            Me.groupBox1.Controls.Add(Me.label15)
            Me.groupBox1.Controls.Add(Me.label4)
            Me.groupBox1.Controls.Add(Me.label23)
            Me.groupBox1.Controls.Add(Me.label2)
            Me.groupBox1.Controls.Add(Me.label3)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup20L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup13L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup6L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup19L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup12L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup5L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup20)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup13)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup6)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup19)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup12)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup5)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup18L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup11L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup4L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup18)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup11)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup4)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup17L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup10L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup3L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup17)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup10)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup3)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup16L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup9L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup2L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup16)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup9)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup2)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup15L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup8L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup1L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup15)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup8)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup1)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup14L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup7L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup0L)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup14)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup7)
            Me.groupBox1.Controls.Add(Me.nudAgeGroup0)
            resources.ApplyResources(Me.groupBox1, "groupBox1")
            Me.groupBox1.Name = "groupBox1"
            Me.groupBox1.TabStop = False
            '
            'label29
            '
            resources.ApplyResources(Me.label29, "label29")
            Me.label29.Name = "label29"
            '
            'label22
            '
            resources.ApplyResources(Me.label22, "label22")
            Me.label22.Name = "label22"
            '
            'label1
            '
            resources.ApplyResources(Me.label1, "label1")
            Me.label1.Name = "label1"
            '
            'label28
            '
            resources.ApplyResources(Me.label28, "label28")
            Me.label28.Name = "label28"
            '
            'label21
            '
            resources.ApplyResources(Me.label21, "label21")
            Me.label21.Name = "label21"
            '
            'label8
            '
            resources.ApplyResources(Me.label8, "label8")
            Me.label8.Name = "label8"
            '
            'label27
            '
            resources.ApplyResources(Me.label27, "label27")
            Me.label27.Name = "label27"
            '
            'label20
            '
            resources.ApplyResources(Me.label20, "label20")
            Me.label20.Name = "label20"
            '
            'label7
            '
            resources.ApplyResources(Me.label7, "label7")
            Me.label7.Name = "label7"
            '
            'label26
            '
            resources.ApplyResources(Me.label26, "label26")
            Me.label26.Name = "label26"
            '
            'label19
            '
            resources.ApplyResources(Me.label19, "label19")
            Me.label19.Name = "label19"
            '
            'label6
            '
            resources.ApplyResources(Me.label6, "label6")
            Me.label6.Name = "label6"
            '
            'label25
            '
            resources.ApplyResources(Me.label25, "label25")
            Me.label25.Name = "label25"
            '
            'label18
            '
            resources.ApplyResources(Me.label18, "label18")
            Me.label18.Name = "label18"
            '
            'label5
            '
            resources.ApplyResources(Me.label5, "label5")
            Me.label5.Name = "label5"
            '
            'label24
            '
            resources.ApplyResources(Me.label24, "label24")
            Me.label24.Name = "label24"
            '
            'label15
            '
            resources.ApplyResources(Me.label15, "label15")
            Me.label15.Name = "label15"
            '
            'label4
            '
            resources.ApplyResources(Me.label4, "label4")
            Me.label4.Name = "label4"
            '
            'label23
            '
            resources.ApplyResources(Me.label23, "label23")
            Me.label23.Name = "label23"
            '
            'label2
            '
            resources.ApplyResources(Me.label2, "label2")
            Me.label2.Name = "label2"
            '
            'label3
            '
            resources.ApplyResources(Me.label3, "label3")
            Me.label3.Name = "label3"
            '
            'nudAgeGroup20L
            '
            Me.nudAgeGroup20L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup20L, "nudAgeGroup20L")
            Me.nudAgeGroup20L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup20L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup20L.Name = "nudAgeGroup20L"
            Me.nudAgeGroup20L.Value = Nothing
            AddHandler Me.nudAgeGroup20L.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup13L
            '
            Me.nudAgeGroup13L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup13L, "nudAgeGroup13L")
            Me.nudAgeGroup13L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup13L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup13L.Name = "nudAgeGroup13L"
            Me.nudAgeGroup13L.TabStop = False
            Me.nudAgeGroup13L.Value = Nothing
            AddHandler Me.nudAgeGroup13L.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup6L
            '
            Me.nudAgeGroup6L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup6L, "nudAgeGroup6L")
            Me.nudAgeGroup6L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup6L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup6L.Name = "nudAgeGroup6L"
            Me.nudAgeGroup6L.TabStop = False
            Me.nudAgeGroup6L.Value = Nothing
            AddHandler Me.nudAgeGroup6L.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup19L
            '
            Me.nudAgeGroup19L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup19L, "nudAgeGroup19L")
            Me.nudAgeGroup19L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup19L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup19L.Name = "nudAgeGroup19L"
            Me.nudAgeGroup19L.TabStop = False
            Me.nudAgeGroup19L.Value = Nothing
            AddHandler Me.nudAgeGroup19L.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup12L
            '
            Me.nudAgeGroup12L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup12L, "nudAgeGroup12L")
            Me.nudAgeGroup12L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup12L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup12L.Name = "nudAgeGroup12L"
            Me.nudAgeGroup12L.TabStop = False
            Me.nudAgeGroup12L.Value = Nothing
            AddHandler Me.nudAgeGroup12L.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup5L
            '
            Me.nudAgeGroup5L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup5L, "nudAgeGroup5L")
            Me.nudAgeGroup5L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup5L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup5L.Name = "nudAgeGroup5L"
            Me.nudAgeGroup5L.TabStop = False
            Me.nudAgeGroup5L.Value = Nothing
            AddHandler Me.nudAgeGroup5L.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup20
            '
            Me.nudAgeGroup20.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup20, "nudAgeGroup20")
            Me.nudAgeGroup20.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup20.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup20.Name = "nudAgeGroup20"
            Me.nudAgeGroup20.Value = Nothing
            AddHandler Me.nudAgeGroup20.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup20.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup13
            '
            Me.nudAgeGroup13.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup13, "nudAgeGroup13")
            Me.nudAgeGroup13.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup13.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup13.Name = "nudAgeGroup13"
            Me.nudAgeGroup13.Value = Nothing
            AddHandler Me.nudAgeGroup13.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup13.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup6
            '
            Me.nudAgeGroup6.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup6, "nudAgeGroup6")
            Me.nudAgeGroup6.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup6.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup6.Name = "nudAgeGroup6"
            Me.nudAgeGroup6.Value = Nothing
            AddHandler Me.nudAgeGroup6.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup6.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup19
            '
            Me.nudAgeGroup19.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup19, "nudAgeGroup19")
            Me.nudAgeGroup19.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup19.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup19.Name = "nudAgeGroup19"
            Me.nudAgeGroup19.Value = Nothing
            AddHandler Me.nudAgeGroup19.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup19.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup12
            '
            Me.nudAgeGroup12.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup12, "nudAgeGroup12")
            Me.nudAgeGroup12.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup12.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup12.Name = "nudAgeGroup12"
            Me.nudAgeGroup12.Value = Nothing
            AddHandler Me.nudAgeGroup12.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup12.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup5
            '
            Me.nudAgeGroup5.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup5, "nudAgeGroup5")
            Me.nudAgeGroup5.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup5.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup5.Name = "nudAgeGroup5"
            Me.nudAgeGroup5.Value = Nothing
            AddHandler Me.nudAgeGroup5.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup5.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup18L
            '
            Me.nudAgeGroup18L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup18L, "nudAgeGroup18L")
            Me.nudAgeGroup18L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup18L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup18L.Name = "nudAgeGroup18L"
            Me.nudAgeGroup18L.TabStop = False
            Me.nudAgeGroup18L.Value = Nothing
            '
            'nudAgeGroup11L
            '
            Me.nudAgeGroup11L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup11L, "nudAgeGroup11L")
            Me.nudAgeGroup11L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup11L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup11L.Name = "nudAgeGroup11L"
            Me.nudAgeGroup11L.TabStop = False
            Me.nudAgeGroup11L.Value = Nothing
            '
            'nudAgeGroup4L
            '
            Me.nudAgeGroup4L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup4L, "nudAgeGroup4L")
            Me.nudAgeGroup4L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup4L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup4L.Name = "nudAgeGroup4L"
            Me.nudAgeGroup4L.TabStop = False
            Me.nudAgeGroup4L.Value = Nothing
            '
            'nudAgeGroup18
            '
            Me.nudAgeGroup18.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup18, "nudAgeGroup18")
            Me.nudAgeGroup18.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup18.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup18.Name = "nudAgeGroup18"
            Me.nudAgeGroup18.Value = Nothing
            AddHandler Me.nudAgeGroup18.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup18.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup11
            '
            Me.nudAgeGroup11.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup11, "nudAgeGroup11")
            Me.nudAgeGroup11.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup11.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup11.Name = "nudAgeGroup11"
            Me.nudAgeGroup11.Value = Nothing
            AddHandler Me.nudAgeGroup11.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup11.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup4
            '
            Me.nudAgeGroup4.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup4, "nudAgeGroup4")
            Me.nudAgeGroup4.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup4.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup4.Name = "nudAgeGroup4"
            Me.nudAgeGroup4.Value = Nothing
            AddHandler Me.nudAgeGroup4.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup4.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup17L
            '
            Me.nudAgeGroup17L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup17L, "nudAgeGroup17L")
            Me.nudAgeGroup17L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup17L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup17L.Name = "nudAgeGroup17L"
            Me.nudAgeGroup17L.TabStop = False
            Me.nudAgeGroup17L.Value = Nothing
            '
            'nudAgeGroup10L
            '
            Me.nudAgeGroup10L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup10L, "nudAgeGroup10L")
            Me.nudAgeGroup10L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup10L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup10L.Name = "nudAgeGroup10L"
            Me.nudAgeGroup10L.TabStop = False
            Me.nudAgeGroup10L.Value = Nothing
            '
            'nudAgeGroup3L
            '
            Me.nudAgeGroup3L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup3L, "nudAgeGroup3L")
            Me.nudAgeGroup3L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup3L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup3L.Name = "nudAgeGroup3L"
            Me.nudAgeGroup3L.TabStop = False
            Me.nudAgeGroup3L.Value = Nothing
            '
            'nudAgeGroup17
            '
            Me.nudAgeGroup17.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup17, "nudAgeGroup17")
            Me.nudAgeGroup17.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup17.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup17.Name = "nudAgeGroup17"
            Me.nudAgeGroup17.Value = Nothing
            AddHandler Me.nudAgeGroup17.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup17.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup10
            '
            Me.nudAgeGroup10.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup10, "nudAgeGroup10")
            Me.nudAgeGroup10.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup10.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup10.Name = "nudAgeGroup10"
            Me.nudAgeGroup10.Value = Nothing
            AddHandler Me.nudAgeGroup10.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup10.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup3
            '
            Me.nudAgeGroup3.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup3, "nudAgeGroup3")
            Me.nudAgeGroup3.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup3.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup3.Name = "nudAgeGroup3"
            Me.nudAgeGroup3.Value = Nothing
            AddHandler Me.nudAgeGroup3.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup3.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup16L
            '
            Me.nudAgeGroup16L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup16L, "nudAgeGroup16L")
            Me.nudAgeGroup16L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup16L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup16L.Name = "nudAgeGroup16L"
            Me.nudAgeGroup16L.TabStop = False
            Me.nudAgeGroup16L.Value = Nothing
            '
            'nudAgeGroup9L
            '
            Me.nudAgeGroup9L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup9L, "nudAgeGroup9L")
            Me.nudAgeGroup9L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup9L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup9L.Name = "nudAgeGroup9L"
            Me.nudAgeGroup9L.TabStop = False
            Me.nudAgeGroup9L.Value = Nothing
            '
            'nudAgeGroup2L
            '
            Me.nudAgeGroup2L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup2L, "nudAgeGroup2L")
            Me.nudAgeGroup2L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup2L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup2L.Name = "nudAgeGroup2L"
            Me.nudAgeGroup2L.TabStop = False
            Me.nudAgeGroup2L.Value = Nothing
            '
            'nudAgeGroup16
            '
            Me.nudAgeGroup16.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup16, "nudAgeGroup16")
            Me.nudAgeGroup16.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup16.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup16.Name = "nudAgeGroup16"
            Me.nudAgeGroup16.Value = Nothing
            AddHandler Me.nudAgeGroup16.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup16.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup9
            '
            Me.nudAgeGroup9.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup9, "nudAgeGroup9")
            Me.nudAgeGroup9.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup9.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup9.Name = "nudAgeGroup9"
            Me.nudAgeGroup9.Value = Nothing
            AddHandler Me.nudAgeGroup9.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup9.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup2
            '
            Me.nudAgeGroup2.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup2, "nudAgeGroup2")
            Me.nudAgeGroup2.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup2.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup2.Name = "nudAgeGroup2"
            Me.nudAgeGroup2.Value = Nothing
            AddHandler Me.nudAgeGroup2.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup2.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup15L
            '
            Me.nudAgeGroup15L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup15L, "nudAgeGroup15L")
            Me.nudAgeGroup15L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup15L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup15L.Name = "nudAgeGroup15L"
            Me.nudAgeGroup15L.TabStop = False
            Me.nudAgeGroup15L.Value = Nothing
            '
            'nudAgeGroup8L
            '
            Me.nudAgeGroup8L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup8L, "nudAgeGroup8L")
            Me.nudAgeGroup8L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup8L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup8L.Name = "nudAgeGroup8L"
            Me.nudAgeGroup8L.TabStop = False
            Me.nudAgeGroup8L.Value = Nothing
            '
            'nudAgeGroup1L
            '
            Me.nudAgeGroup1L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup1L, "nudAgeGroup1L")
            Me.nudAgeGroup1L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup1L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup1L.Name = "nudAgeGroup1L"
            Me.nudAgeGroup1L.TabStop = False
            Me.nudAgeGroup1L.Value = Nothing
            '
            'nudAgeGroup15
            '
            Me.nudAgeGroup15.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup15, "nudAgeGroup15")
            Me.nudAgeGroup15.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup15.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup15.Name = "nudAgeGroup15"
            Me.nudAgeGroup15.Value = Nothing
            AddHandler Me.nudAgeGroup15.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup15.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup8
            '
            Me.nudAgeGroup8.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup8, "nudAgeGroup8")
            Me.nudAgeGroup8.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup8.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup8.Name = "nudAgeGroup8"
            Me.nudAgeGroup8.Value = Nothing
            AddHandler Me.nudAgeGroup8.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup8.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup1
            '
            Me.nudAgeGroup1.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup1, "nudAgeGroup1")
            Me.nudAgeGroup1.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup1.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup1.Name = "nudAgeGroup1"
            Me.nudAgeGroup1.Value = Nothing
            AddHandler Me.nudAgeGroup1.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup1.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup14L
            '
            Me.nudAgeGroup14L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup14L, "nudAgeGroup14L")
            Me.nudAgeGroup14L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup14L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup14L.Name = "nudAgeGroup14L"
            Me.nudAgeGroup14L.TabStop = False
            Me.nudAgeGroup14L.Value = Nothing
            '
            'nudAgeGroup7L
            '
            Me.nudAgeGroup7L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup7L, "nudAgeGroup7L")
            Me.nudAgeGroup7L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup7L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup7L.Name = "nudAgeGroup7L"
            Me.nudAgeGroup7L.TabStop = False
            Me.nudAgeGroup7L.Value = Nothing
            '
            'nudAgeGroup0L
            '
            Me.nudAgeGroup0L.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup0L, "nudAgeGroup0L")
            Me.nudAgeGroup0L.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup0L.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup0L.Name = "nudAgeGroup0L"
            Me.nudAgeGroup0L.TabStop = False
            Me.nudAgeGroup0L.Value = Nothing
            '
            'nudAgeGroup14
            '
            Me.nudAgeGroup14.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup14, "nudAgeGroup14")
            Me.nudAgeGroup14.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup14.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup14.Name = "nudAgeGroup14"
            Me.nudAgeGroup14.Value = Nothing
            AddHandler Me.nudAgeGroup14.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup14.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup7
            '
            Me.nudAgeGroup7.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup7, "nudAgeGroup7")
            Me.nudAgeGroup7.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup7.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup7.Name = "nudAgeGroup7"
            Me.nudAgeGroup7.Value = Nothing
            AddHandler Me.nudAgeGroup7.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup7.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'nudAgeGroup0
            '
            Me.nudAgeGroup0.IsNullable = True
            resources.ApplyResources(Me.nudAgeGroup0, "nudAgeGroup0")
            Me.nudAgeGroup0.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
            Me.nudAgeGroup0.Minimum = New Decimal(New Integer() {-1, -1, -1, -2147483648})
            Me.nudAgeGroup0.Name = "nudAgeGroup0"
            Me.nudAgeGroup0.Value = Nothing
            AddHandler Me.nudAgeGroup0.ValueChanged, New System.EventHandler(AddressOf Me.nudAgeGroup_ValueChanged)
            AddHandler Me.nudAgeGroup0.Leave, New System.EventHandler(AddressOf Me.nudAge_GroupLeave)
            '
            'gbAutoID
            '
            Me.gbAutoID.Controls.Add(Me.cbHousehold)
            Me.gbAutoID.Controls.Add(Me.cbID)
            Me.gbAutoID.Controls.Add(Me.cbTeam)
            Me.gbAutoID.Controls.Add(Me.cbCluster)
            resources.ApplyResources(Me.gbAutoID, "gbAutoID")
            Me.gbAutoID.Name = "gbAutoID"
            Me.gbAutoID.TabStop = False
            '
            'cbHousehold
            '
            resources.ApplyResources(Me.cbHousehold, "cbHousehold")
            Me.cbHousehold.Name = "cbHousehold"
            Me.cbHousehold.UseVisualStyleBackColor = True
            AddHandler Me.cbHousehold.CheckedChanged, New System.EventHandler(AddressOf Me.cbHousehold_CheckedChanged)
            '
            'cbID
            '
            resources.ApplyResources(Me.cbID, "cbID")
            Me.cbID.Name = "cbID"
            Me.cbID.UseVisualStyleBackColor = True
            AddHandler Me.cbID.CheckedChanged, New System.EventHandler(AddressOf Me.cbID_CheckedChanged)
            '
            'cbTeam
            '
            resources.ApplyResources(Me.cbTeam, "cbTeam")
            Me.cbTeam.BackColor = System.Drawing.SystemColors.Control
            Me.cbTeam.Name = "cbTeam"
            Me.cbTeam.UseVisualStyleBackColor = False
            AddHandler Me.cbTeam.CheckedChanged, New System.EventHandler(AddressOf Me.cbTeam_CheckedChanged)
            '
            'cbCluster
            '
            resources.ApplyResources(Me.cbCluster, "cbCluster")
            Me.cbCluster.Checked = True
            Me.cbCluster.CheckState = System.Windows.Forms.CheckState.Checked
            Me.cbCluster.Name = "cbCluster"
            Me.cbCluster.UseVisualStyleBackColor = True
            AddHandler Me.cbCluster.CheckedChanged, New System.EventHandler(AddressOf Me.cbCluster_CheckedChanged)
            '
            'btnOk
            '
            resources.ApplyResources(Me.btnOk, "btnOk")
            Me.btnOk.Name = "btnOk"
            Me.btnOk.UseVisualStyleBackColor = True
            AddHandler Me.btnOk.Click, New System.EventHandler(AddressOf Me.btnOk_Click)
            '
            'btnReset
            '
            resources.ApplyResources(Me.btnReset, "btnReset")
            Me.btnReset.Name = "btnReset"
            Me.btnReset.UseVisualStyleBackColor = True
            AddHandler Me.btnReset.Click, New System.EventHandler(AddressOf Me.btnReset_Click)
            '
            'groupBox2
            '
            Me.groupBox2.Controls.Add(Me.label17)
            Me.groupBox2.Controls.Add(Me.label16)
            Me.groupBox2.Controls.Add(Me.lblBMI4ARef)
            Me.groupBox2.Controls.Add(Me.nudW4AMaxRef)
            Me.groupBox2.Controls.Add(Me.lblBMI4AStd)
            Me.groupBox2.Controls.Add(Me.nudH4AMaxRef)
            Me.groupBox2.Controls.Add(Me.nudW4AMaxStd)
            Me.groupBox2.Controls.Add(Me.label14)
            Me.groupBox2.Controls.Add(Me.nudH4AMaxStd)
            Me.groupBox2.Controls.Add(Me.nudBMI4AMaxRef)
            Me.groupBox2.Controls.Add(Me.label11)
            Me.groupBox2.Controls.Add(Me.label13)
            Me.groupBox2.Controls.Add(Me.nudBMI4AMaxStd)
            Me.groupBox2.Controls.Add(Me.label12)
            Me.groupBox2.Controls.Add(Me.label10)
            Me.groupBox2.Controls.Add(Me.lblH4ARef)
            Me.groupBox2.Controls.Add(Me.label9)
            Me.groupBox2.Controls.Add(Me.lblW4ARef)
            Me.groupBox2.Controls.Add(Me.lblH4AStd)
            Me.groupBox2.Controls.Add(Me.nudBMI4AMinRef)
            Me.groupBox2.Controls.Add(Me.lblW4AStd)
            Me.groupBox2.Controls.Add(Me.nudH4AMinRef)
            Me.groupBox2.Controls.Add(Me.nudBMI4AMinStd)
            Me.groupBox2.Controls.Add(Me.nudW4AMinRef)
            Me.groupBox2.Controls.Add(Me.nudH4AMinStd)
            Me.groupBox2.Controls.Add(Me.nudW4AMinStd)
            resources.ApplyResources(Me.groupBox2, "groupBox2")
            Me.groupBox2.Name = "groupBox2"
            Me.groupBox2.TabStop = False
            '
            'label17
            '
            resources.ApplyResources(Me.label17, "label17")
            Me.label17.ForeColor = System.Drawing.SystemColors.ControlText
            Me.label17.Name = "label17"
            '
            'label16
            '
            resources.ApplyResources(Me.label16, "label16")
            Me.label16.ForeColor = System.Drawing.SystemColors.ControlText
            Me.label16.Name = "label16"
            '
            'lblBMI4ARef
            '
            resources.ApplyResources(Me.lblBMI4ARef, "lblBMI4ARef")
            Me.lblBMI4ARef.Name = "lblBMI4ARef"
            '
            'nudW4AMaxRef
            '
            Me.nudW4AMaxRef.DecimalPlaces = 1
            Me.nudW4AMaxRef.IsNullable = False
            resources.ApplyResources(Me.nudW4AMaxRef, "nudW4AMaxRef")
            Me.nudW4AMaxRef.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudW4AMaxRef.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudW4AMaxRef.Name = "nudW4AMaxRef"
            Me.nudW4AMaxRef.TabStop = False
            Me.nudW4AMaxRef.Value = New Decimal(New Integer() {99, 0, 0, 0})
            AddHandler Me.nudW4AMaxRef.ValueChanged, New System.EventHandler(AddressOf Me.nudW4AMaxRef_ValueChanged)
            '
            'lblBMI4AStd
            '
            resources.ApplyResources(Me.lblBMI4AStd, "lblBMI4AStd")
            Me.lblBMI4AStd.Name = "lblBMI4AStd"
            '
            'nudH4AMaxRef
            '
            Me.nudH4AMaxRef.DecimalPlaces = 1
            Me.nudH4AMaxRef.IsNullable = False
            resources.ApplyResources(Me.nudH4AMaxRef, "nudH4AMaxRef")
            Me.nudH4AMaxRef.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudH4AMaxRef.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudH4AMaxRef.Name = "nudH4AMaxRef"
            Me.nudH4AMaxRef.TabStop = False
            Me.nudH4AMaxRef.Value = New Decimal(New Integer() {99, 0, 0, 0})
            AddHandler Me.nudH4AMaxRef.ValueChanged, New System.EventHandler(AddressOf Me.nudH4AMaxRef_ValueChanged)
            '
            'nudW4AMaxStd
            '
            Me.nudW4AMaxStd.DecimalPlaces = 1
            Me.nudW4AMaxStd.IsNullable = False
            resources.ApplyResources(Me.nudW4AMaxStd, "nudW4AMaxStd")
            Me.nudW4AMaxStd.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudW4AMaxStd.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudW4AMaxStd.Name = "nudW4AMaxStd"
            Me.nudW4AMaxStd.TabStop = False
            Me.nudW4AMaxStd.Value = New Decimal(New Integer() {99, 0, 0, -2147483648})
            AddHandler Me.nudW4AMaxStd.ValueChanged, New System.EventHandler(AddressOf Me.nudW4AMax_ValueChanged)
            '
            'label14
            '
            resources.ApplyResources(Me.label14, "label14")
            Me.label14.Name = "label14"
            '
            'nudH4AMaxStd
            '
            Me.nudH4AMaxStd.DecimalPlaces = 1
            Me.nudH4AMaxStd.IsNullable = False
            resources.ApplyResources(Me.nudH4AMaxStd, "nudH4AMaxStd")
            Me.nudH4AMaxStd.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudH4AMaxStd.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudH4AMaxStd.Name = "nudH4AMaxStd"
            Me.nudH4AMaxStd.TabStop = False
            Me.nudH4AMaxStd.Value = New Decimal(New Integer() {99, 0, 0, -2147483648})
            AddHandler Me.nudH4AMaxStd.ValueChanged, New System.EventHandler(AddressOf Me.nudH4AMax_ValueChanged)
            '
            'nudBMI4AMaxRef
            '
            Me.nudBMI4AMaxRef.DecimalPlaces = 1
            Me.nudBMI4AMaxRef.IsNullable = False
            resources.ApplyResources(Me.nudBMI4AMaxRef, "nudBMI4AMaxRef")
            Me.nudBMI4AMaxRef.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudBMI4AMaxRef.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudBMI4AMaxRef.Name = "nudBMI4AMaxRef"
            Me.nudBMI4AMaxRef.TabStop = False
            Me.nudBMI4AMaxRef.Value = New Decimal(New Integer() {99, 0, 0, 0})
            AddHandler Me.nudBMI4AMaxRef.ValueChanged, New System.EventHandler(AddressOf Me.nudBMI4AMaxRef_ValueChanged)
            '
            'label11
            '
            resources.ApplyResources(Me.label11, "label11")
            Me.label11.Name = "label11"
            '
            'label13
            '
            resources.ApplyResources(Me.label13, "label13")
            Me.label13.Name = "label13"
            '
            'nudBMI4AMaxStd
            '
            Me.nudBMI4AMaxStd.DecimalPlaces = 1
            Me.nudBMI4AMaxStd.IsNullable = False
            resources.ApplyResources(Me.nudBMI4AMaxStd, "nudBMI4AMaxStd")
            Me.nudBMI4AMaxStd.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudBMI4AMaxStd.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudBMI4AMaxStd.Name = "nudBMI4AMaxStd"
            Me.nudBMI4AMaxStd.TabStop = False
            Me.nudBMI4AMaxStd.Value = New Decimal(New Integer() {99, 0, 0, -2147483648})
            AddHandler Me.nudBMI4AMaxStd.ValueChanged, New System.EventHandler(AddressOf Me.nudBMI4AMax_ValueChanged)
            '
            'label12
            '
            resources.ApplyResources(Me.label12, "label12")
            Me.label12.Name = "label12"
            '
            'label10
            '
            resources.ApplyResources(Me.label10, "label10")
            Me.label10.Name = "label10"
            '
            'lblH4ARef
            '
            resources.ApplyResources(Me.lblH4ARef, "lblH4ARef")
            Me.lblH4ARef.Name = "lblH4ARef"
            '
            'label9
            '
            resources.ApplyResources(Me.label9, "label9")
            Me.label9.Name = "label9"
            '
            'lblW4ARef
            '
            resources.ApplyResources(Me.lblW4ARef, "lblW4ARef")
            Me.lblW4ARef.Name = "lblW4ARef"
            '
            'lblH4AStd
            '
            resources.ApplyResources(Me.lblH4AStd, "lblH4AStd")
            Me.lblH4AStd.Name = "lblH4AStd"
            '
            'nudBMI4AMinRef
            '
            Me.nudBMI4AMinRef.DecimalPlaces = 1
            Me.nudBMI4AMinRef.IsNullable = False
            resources.ApplyResources(Me.nudBMI4AMinRef, "nudBMI4AMinRef")
            Me.nudBMI4AMinRef.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudBMI4AMinRef.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudBMI4AMinRef.Name = "nudBMI4AMinRef"
            Me.nudBMI4AMinRef.Value = New Decimal(New Integer() {99, 0, 0, 0})
            AddHandler Me.nudBMI4AMinRef.ValueChanged, New System.EventHandler(AddressOf Me.nudBMI4AMinRef_ValueChanged)
            '
            'lblW4AStd
            '
            resources.ApplyResources(Me.lblW4AStd, "lblW4AStd")
            Me.lblW4AStd.Name = "lblW4AStd"
            '
            'nudH4AMinRef
            '
            Me.nudH4AMinRef.DecimalPlaces = 1
            Me.nudH4AMinRef.IsNullable = False
            resources.ApplyResources(Me.nudH4AMinRef, "nudH4AMinRef")
            Me.nudH4AMinRef.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudH4AMinRef.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudH4AMinRef.Name = "nudH4AMinRef"
            Me.nudH4AMinRef.Value = New Decimal(New Integer() {99, 0, 0, 0})
            AddHandler Me.nudH4AMinRef.ValueChanged, New System.EventHandler(AddressOf Me.nudH4AMinRef_ValueChanged)
            '
            'nudBMI4AMinStd
            '
            Me.nudBMI4AMinStd.DecimalPlaces = 1
            Me.nudBMI4AMinStd.IsNullable = False
            resources.ApplyResources(Me.nudBMI4AMinStd, "nudBMI4AMinStd")
            Me.nudBMI4AMinStd.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudBMI4AMinStd.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudBMI4AMinStd.Name = "nudBMI4AMinStd"
            Me.nudBMI4AMinStd.Value = New Decimal(New Integer() {99, 0, 0, -2147483648})
            AddHandler Me.nudBMI4AMinStd.ValueChanged, New System.EventHandler(AddressOf Me.nudBMI4AMin_ValueChanged)
            '
            'nudW4AMinRef
            '
            Me.nudW4AMinRef.DecimalPlaces = 1
            Me.nudW4AMinRef.IsNullable = False
            resources.ApplyResources(Me.nudW4AMinRef, "nudW4AMinRef")
            Me.nudW4AMinRef.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudW4AMinRef.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudW4AMinRef.Name = "nudW4AMinRef"
            Me.nudW4AMinRef.Value = New Decimal(New Integer() {99, 0, 0, 0})
            AddHandler Me.nudW4AMinRef.ValueChanged, New System.EventHandler(AddressOf Me.nudW4AMinRef_ValueChanged)
            '
            'nudH4AMinStd
            '
            Me.nudH4AMinStd.DecimalPlaces = 1
            Me.nudH4AMinStd.IsNullable = False
            resources.ApplyResources(Me.nudH4AMinStd, "nudH4AMinStd")
            Me.nudH4AMinStd.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudH4AMinStd.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudH4AMinStd.Name = "nudH4AMinStd"
            Me.nudH4AMinStd.Value = New Decimal(New Integer() {99, 0, 0, -2147483648})
            AddHandler Me.nudH4AMinStd.ValueChanged, New System.EventHandler(AddressOf Me.nudH4AMin_ValueChanged)
            '
            'nudW4AMinStd
            '
            Me.nudW4AMinStd.DecimalPlaces = 1
            Me.nudW4AMinStd.IsNullable = False
            resources.ApplyResources(Me.nudW4AMinStd, "nudW4AMinStd")
            Me.nudW4AMinStd.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
            Me.nudW4AMinStd.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
            Me.nudW4AMinStd.Name = "nudW4AMinStd"
            Me.nudW4AMinStd.Value = New Decimal(New Integer() {99, 0, 0, -2147483648})
            AddHandler Me.nudW4AMinStd.ValueChanged, New System.EventHandler(AddressOf Me.nudW4AMin_ValueChanged)
            '
            'NSOptionsDialog
            '
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.groupBox2)
            Me.Controls.Add(Me.btnReset)
            Me.Controls.Add(Me.btnOk)
            Me.Controls.Add(Me.gbAutoID)
            Me.Controls.Add(Me.groupBox1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "NSOptionsDialog"
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            AddHandler Me.Load, New System.EventHandler(AddressOf Me.NSOptionsDialog_Load)
            Me.groupBox1.ResumeLayout(False)
            CType(Me.nudAgeGroup20L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup13L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup6L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup19L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup12L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup5L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup20, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup13, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup6, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup19, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup12, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup5, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup18L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup11L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup4L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup18, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup11, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup4, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup17L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup10L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup3L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup17, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup10, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup3, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup16L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup9L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup2L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup16, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup9, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup2, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup15L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup8L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup1L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup15, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup8, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup14L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup7L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup0L, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup14, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup7, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudAgeGroup0, System.ComponentModel.ISupportInitialize).EndInit()
            Me.gbAutoID.ResumeLayout(False)
            Me.gbAutoID.PerformLayout()
            Me.groupBox2.ResumeLayout(False)
            Me.groupBox2.PerformLayout()
            CType(Me.nudW4AMaxRef, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudH4AMaxRef, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudW4AMaxStd, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudH4AMaxStd, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudBMI4AMaxRef, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudBMI4AMaxStd, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudBMI4AMinRef, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudH4AMinRef, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudBMI4AMinStd, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudW4AMinRef, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudH4AMinStd, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudW4AMinStd, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub

        Private groupBox1 As System.Windows.Forms.GroupBox
        Private label8 As System.Windows.Forms.Label
        Private label7 As System.Windows.Forms.Label
        Private label6 As System.Windows.Forms.Label
        Private label5 As System.Windows.Forms.Label
        Private label4 As System.Windows.Forms.Label
        Private label3 As System.Windows.Forms.Label
        Private nudAgeGroup5L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup5 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup4L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup4 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup3L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup3 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup2L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup2 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup1L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup1 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup0L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup0 As RaltaDex.PC.Controls.NumericUpDownX
        Private gbAutoID As System.Windows.Forms.GroupBox
        Private cbHousehold As System.Windows.Forms.CheckBox
        Private cbID As System.Windows.Forms.CheckBox
        Private cbTeam As System.Windows.Forms.CheckBox
        Private cbCluster As System.Windows.Forms.CheckBox
        Private btnOk As System.Windows.Forms.Button
        Private btnReset As System.Windows.Forms.Button
        Private groupBox2 As System.Windows.Forms.GroupBox
        Private lblBMI4AStd As System.Windows.Forms.Label
        Private lblH4AStd As System.Windows.Forms.Label
        Private lblW4AStd As System.Windows.Forms.Label
        Private label11 As System.Windows.Forms.Label
        Private label10 As System.Windows.Forms.Label
        Private label9 As System.Windows.Forms.Label
        Private nudBMI4AMaxStd As RaltaDex.PC.Controls.NumericUpDownX
        Private nudBMI4AMinStd As RaltaDex.PC.Controls.NumericUpDownX
        Private nudH4AMaxStd As RaltaDex.PC.Controls.NumericUpDownX
        Private nudH4AMinStd As RaltaDex.PC.Controls.NumericUpDownX
        Private nudW4AMaxStd As RaltaDex.PC.Controls.NumericUpDownX
        Private nudW4AMinStd As RaltaDex.PC.Controls.NumericUpDownX
        Private label16 As System.Windows.Forms.Label
        Private label17 As System.Windows.Forms.Label
        Private lblBMI4ARef As System.Windows.Forms.Label
        Private nudW4AMaxRef As RaltaDex.PC.Controls.NumericUpDownX
        Private nudH4AMaxRef As RaltaDex.PC.Controls.NumericUpDownX
        Private label14 As System.Windows.Forms.Label
        Private nudBMI4AMaxRef As RaltaDex.PC.Controls.NumericUpDownX
        Private label13 As System.Windows.Forms.Label
        Private label12 As System.Windows.Forms.Label
        Private lblH4ARef As System.Windows.Forms.Label
        Private lblW4ARef As System.Windows.Forms.Label
        Private nudBMI4AMinRef As RaltaDex.PC.Controls.NumericUpDownX
        Private nudH4AMinRef As RaltaDex.PC.Controls.NumericUpDownX
        Private nudW4AMinRef As RaltaDex.PC.Controls.NumericUpDownX
        Private label1 As System.Windows.Forms.Label
        Private nudAgeGroup6L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup6 As RaltaDex.PC.Controls.NumericUpDownX
        Private label29 As System.Windows.Forms.Label
        Private label22 As System.Windows.Forms.Label
        Private label28 As System.Windows.Forms.Label
        Private label21 As System.Windows.Forms.Label
        Private label27 As System.Windows.Forms.Label
        Private label20 As System.Windows.Forms.Label
        Private label26 As System.Windows.Forms.Label
        Private label19 As System.Windows.Forms.Label
        Private label25 As System.Windows.Forms.Label
        Private label18 As System.Windows.Forms.Label
        Private label24 As System.Windows.Forms.Label
        Private label15 As System.Windows.Forms.Label
        Private label23 As System.Windows.Forms.Label
        Private label2 As System.Windows.Forms.Label
        Private nudAgeGroup20L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup13L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup19L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup12L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup20 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup13 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup19 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup12 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup18L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup11L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup18 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup11 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup17L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup10L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup17 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup10 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup16L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup9L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup16 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup9 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup15L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup8L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup15 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup8 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup14L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup7L As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup14 As RaltaDex.PC.Controls.NumericUpDownX
        Private nudAgeGroup7 As RaltaDex.PC.Controls.NumericUpDownX
    End Class
End Namespace
