Namespace Forms
Partial Class IAOptionsDialog
    Inherits Controls.FormX

    'Form 重写 Dispose，以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IAOptionsDialog))
        Me.label2 = New System.Windows.Forms.Label()
        Me.rbAutoID = New System.Windows.Forms.RadioButton()
        Me.rbManualID = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'label2
        '
        resources.ApplyResources(Me.label2, "label2")
        Me.label2.Name = "label2"
        '
        'rbAutoID
        '
        resources.ApplyResources(Me.rbAutoID, "rbAutoID")
        Me.rbAutoID.Name = "rbAutoID"
        Me.rbAutoID.TabStop = True
        Me.rbAutoID.UseVisualStyleBackColor = True
        AddHandler Me.rbAutoID.CheckedChanged, New System.EventHandler(AddressOf Me.rbAutoID_CheckedChanged)
        '
        'rbManualID
        '
        resources.ApplyResources(Me.rbManualID, "rbManualID")
        Me.rbManualID.Name = "rbManualID"
        Me.rbManualID.TabStop = True
        Me.rbManualID.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        AddHandler Me.btnOK.Click, New System.EventHandler(AddressOf Me.btnOK_Click)
        '
        'IAOptionsDialog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rbManualID)
        Me.Controls.Add(Me.rbAutoID)
        Me.Controls.Add(Me.label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IAOptionsDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        AddHandler Me.Load, New System.EventHandler(AddressOf Me.IAOptionsDialog_Load)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private label2 As System.Windows.Forms.Label
    Private rbAutoID As System.Windows.Forms.RadioButton
    Private rbManualID As System.Windows.Forms.RadioButton
    Private btnOK As System.Windows.Forms.Button
End Class
End Namespace
