Namespace Controls
Partial Class IndicatorDisplayPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IndicatorDisplayPanel))
        Me.lblBMI4AZ = New System.Windows.Forms.Label
        Me.lblW4AZ = New System.Windows.Forms.Label
        Me.lblLH4AZ = New System.Windows.Forms.Label
        Me.lblBMI4AP = New System.Windows.Forms.Label
        Me.lblW4AP = New System.Windows.Forms.Label
        Me.lblLH4AP = New System.Windows.Forms.Label
        Me.label19 = New System.Windows.Forms.Label
        Me.label12 = New System.Windows.Forms.Label
        Me.btnBMI4A = New System.Windows.Forms.Button
        Me.btnW4A = New System.Windows.Forms.Button
        Me.btnLH4A = New System.Windows.Forms.Button
        Me.lblBMI4A = New System.Windows.Forms.Label
        Me.lblW4A = New System.Windows.Forms.Label
        Me.lblLH4A = New System.Windows.Forms.Label
        Me.toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tkbBMI4A = New RaltaDex.PC.Controls.TrackbarX
        Me.tkbLH4A = New RaltaDex.PC.Controls.TrackbarX
        Me.tkbW4A = New RaltaDex.PC.Controls.TrackbarX
        Me.tlpScale = New System.Windows.Forms.TableLayoutPanel
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl25 = New System.Windows.Forms.Label
        Me.lbl50 = New System.Windows.Forms.Label
        Me.lbl75 = New System.Windows.Forms.Label
        Me.lbl100 = New System.Windows.Forms.Label
        CType(Me.tkbBMI4A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbLH4A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbW4A, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpScale.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblBMI4AZ
        '
        resources.ApplyResources(Me.lblBMI4AZ, "lblBMI4AZ")
        Me.lblBMI4AZ.BackColor = System.Drawing.Color.Silver
        Me.lblBMI4AZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBMI4AZ.Name = "lblBMI4AZ"
        '
        'lblW4AZ
        '
        resources.ApplyResources(Me.lblW4AZ, "lblW4AZ")
        Me.lblW4AZ.BackColor = System.Drawing.Color.Silver
        Me.lblW4AZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblW4AZ.Name = "lblW4AZ"
        '
        'lblLH4AZ
        '
        resources.ApplyResources(Me.lblLH4AZ, "lblLH4AZ")
        Me.lblLH4AZ.BackColor = System.Drawing.Color.Silver
        Me.lblLH4AZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLH4AZ.Name = "lblLH4AZ"
        '
        'lblBMI4AP
        '
        resources.ApplyResources(Me.lblBMI4AP, "lblBMI4AP")
        Me.lblBMI4AP.Name = "lblBMI4AP"
        '
        'lblW4AP
        '
        resources.ApplyResources(Me.lblW4AP, "lblW4AP")
        Me.lblW4AP.Name = "lblW4AP"
        '
        'lblLH4AP
        '
        resources.ApplyResources(Me.lblLH4AP, "lblLH4AP")
        Me.lblLH4AP.Name = "lblLH4AP"
        '
        'label19
        '
        resources.ApplyResources(Me.label19, "label19")
        Me.label19.Name = "label19"
        '
        'label12
        '
        resources.ApplyResources(Me.label12, "label12")
        Me.label12.Name = "label12"
        '
        'btnBMI4A
        '
        resources.ApplyResources(Me.btnBMI4A, "btnBMI4A")
        Me.btnBMI4A.FlatAppearance.BorderSize = 0
        Me.btnBMI4A.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Graphs
        Me.btnBMI4A.Name = "btnBMI4A"
        Me.toolTip.SetToolTip(Me.btnBMI4A, resources.GetString("btnBMI4A.ToolTip"))
        Me.btnBMI4A.UseVisualStyleBackColor = True
        AddHandler Me.btnBMI4A.Click, New System.EventHandler(AddressOf Me.btnBMI4A_Click)
        '
        'btnW4A
        '
        resources.ApplyResources(Me.btnW4A, "btnW4A")
        Me.btnW4A.FlatAppearance.BorderSize = 0
        Me.btnW4A.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Graphs
        Me.btnW4A.Name = "btnW4A"
        Me.toolTip.SetToolTip(Me.btnW4A, resources.GetString("btnW4A.ToolTip"))
        Me.btnW4A.UseVisualStyleBackColor = True
        AddHandler Me.btnW4A.Click, New System.EventHandler(AddressOf Me.btnW4A_Click)
        '
        'btnLH4A
        '
        resources.ApplyResources(Me.btnLH4A, "btnLH4A")
        Me.btnLH4A.FlatAppearance.BorderSize = 0
        Me.btnLH4A.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Graphs
        Me.btnLH4A.Name = "btnLH4A"
        Me.toolTip.SetToolTip(Me.btnLH4A, resources.GetString("btnLH4A.ToolTip"))
        Me.btnLH4A.UseVisualStyleBackColor = True
        AddHandler Me.btnLH4A.Click, New System.EventHandler(AddressOf Me.btnLH4A_Click)
        '
        'lblBMI4A
        '
        resources.ApplyResources(Me.lblBMI4A, "lblBMI4A")
        Me.lblBMI4A.Name = "lblBMI4A"
        '
        'lblW4A
        '
        resources.ApplyResources(Me.lblW4A, "lblW4A")
        Me.lblW4A.Name = "lblW4A"
        '
        'lblLH4A
        '
        resources.ApplyResources(Me.lblLH4A, "lblLH4A")
        Me.lblLH4A.Name = "lblLH4A"
        '
        'tkbBMI4A
        '
        resources.ApplyResources(Me.tkbBMI4A, "tkbBMI4A")
        Me.tkbBMI4A.Maximum = 100
        Me.tkbBMI4A.Name = "tkbBMI4A"
        Me.tkbBMI4A.TickFrequency = 25
        Me.tkbBMI4A.Value = 50
        '
        'tkbLH4A
        '
        resources.ApplyResources(Me.tkbLH4A, "tkbLH4A")
        Me.tkbLH4A.Maximum = 100
        Me.tkbLH4A.Name = "tkbLH4A"
        Me.tkbLH4A.TickFrequency = 25
        Me.tkbLH4A.Value = 50
        '
        'tkbW4A
        '
        resources.ApplyResources(Me.tkbW4A, "tkbW4A")
        Me.tkbW4A.Maximum = 100
        Me.tkbW4A.Name = "tkbW4A"
        Me.tkbW4A.TickFrequency = 25
        Me.tkbW4A.Value = 50
        '
        'tlpScale
        '
        resources.ApplyResources(Me.tlpScale, "tlpScale")
        Me.tlpScale.Controls.Add(Me.lbl100, 4, 0)
        Me.tlpScale.Controls.Add(Me.lbl75, 3, 0)
        Me.tlpScale.Controls.Add(Me.lbl50, 2, 0)
        Me.tlpScale.Controls.Add(Me.lbl25, 1, 0)
        Me.tlpScale.Controls.Add(Me.lbl0, 0, 0)
        Me.tlpScale.Name = "tlpScale"
        '
        'lbl0
        '
        resources.ApplyResources(Me.lbl0, "lbl0")
        Me.lbl0.Name = "lbl0"
        '
        'lbl25
        '
        resources.ApplyResources(Me.lbl25, "lbl25")
        Me.lbl25.Name = "lbl25"
        '
        'lbl50
        '
        resources.ApplyResources(Me.lbl50, "lbl50")
        Me.lbl50.Name = "lbl50"
        '
        'lbl75
        '
        resources.ApplyResources(Me.lbl75, "lbl75")
        Me.lbl75.Name = "lbl75"
        '
        'lbl100
        '
        resources.ApplyResources(Me.lbl100, "lbl100")
        Me.lbl100.Name = "lbl100"
        '
        'IndicatorDisplayPanel
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpScale)
        Me.Controls.Add(Me.lblLH4AP)
        Me.Controls.Add(Me.lblBMI4AP)
        Me.Controls.Add(Me.tkbBMI4A)
        Me.Controls.Add(Me.tkbLH4A)
        Me.Controls.Add(Me.lblW4AP)
        Me.Controls.Add(Me.lblBMI4AZ)
        Me.Controls.Add(Me.lblW4AZ)
        Me.Controls.Add(Me.lblLH4AZ)
        Me.Controls.Add(Me.label19)
        Me.Controls.Add(Me.label12)
        Me.Controls.Add(Me.btnBMI4A)
        Me.Controls.Add(Me.btnW4A)
        Me.Controls.Add(Me.btnLH4A)
        Me.Controls.Add(Me.tkbW4A)
        Me.Controls.Add(Me.lblBMI4A)
        Me.Controls.Add(Me.lblW4A)
        Me.Controls.Add(Me.lblLH4A)
        Me.MinimumSize = New System.Drawing.Size(455, 150)
        Me.Name = "IndicatorDisplayPanel"
        CType(Me.tkbBMI4A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbLH4A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbW4A, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpScale.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private lblBMI4AZ As System.Windows.Forms.Label
    Private lblW4AZ As System.Windows.Forms.Label
    Private lblLH4AZ As System.Windows.Forms.Label
    Private lblBMI4AP As System.Windows.Forms.Label
    Private lblW4AP As System.Windows.Forms.Label
    Private lblLH4AP As System.Windows.Forms.Label
    Private label19 As System.Windows.Forms.Label
    Private label12 As System.Windows.Forms.Label
    Private btnBMI4A As System.Windows.Forms.Button
    Private btnW4A As System.Windows.Forms.Button
    Private btnLH4A As System.Windows.Forms.Button
    Private tkbBMI4A As RaltaDex.PC.Controls.TrackbarX
    Private tkbW4A As RaltaDex.PC.Controls.TrackbarX
    Private tkbLH4A As RaltaDex.PC.Controls.TrackbarX
    Private lblBMI4A As System.Windows.Forms.Label
    Private lblW4A As System.Windows.Forms.Label
    Private lblLH4A As System.Windows.Forms.Label
    Private toolTip As System.Windows.Forms.ToolTip
    Private tlpScale As System.Windows.Forms.TableLayoutPanel
    Private lbl100 As System.Windows.Forms.Label
    Private lbl75 As System.Windows.Forms.Label
    Private lbl50 As System.Windows.Forms.Label
    Private lbl25 As System.Windows.Forms.Label
    Private lbl0 As System.Windows.Forms.Label
End Class
End Namespace
