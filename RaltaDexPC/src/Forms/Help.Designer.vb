Namespace Forms
Partial Class Help
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Help))
        Me.webBrowser = New System.Windows.Forms.WebBrowser()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlTitle = New System.Windows.Forms.Panel()
        Me.pnlTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'webBrowser
        '
        Me.webBrowser.AllowWebBrowserDrop = False
        resources.ApplyResources(Me.webBrowser, "webBrowser")
        Me.webBrowser.IsWebBrowserContextMenuEnabled = False
        Me.webBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webBrowser.Name = "webBrowser"
        Me.webBrowser.WebBrowserShortcutsEnabled = False
        AddHandler Me.webBrowser.DocumentCompleted, New System.Windows.Forms.WebBrowserDocumentCompletedEventHandler(AddressOf Me.webBrowser_DocumentCompleted)
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.lblTitle.Name = "lblTitle"
        '
        'pnlTitle
        '
        resources.ApplyResources(Me.pnlTitle, "pnlTitle")
        Me.pnlTitle.BackColor = System.Drawing.Color.Gray
        Me.pnlTitle.Controls.Add(Me.lblTitle)
        Me.pnlTitle.Name = "pnlTitle"
        '
        'Help
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlTitle)
        Me.Controls.Add(Me.webBrowser)
        Me.Name = "Help"
        Me.pnlTitle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private webBrowser As System.Windows.Forms.WebBrowser
    Private lblTitle As System.Windows.Forms.Label
    Private pnlTitle As System.Windows.Forms.Panel
End Class
End Namespace
