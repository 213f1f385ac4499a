Namespace Forms
Partial Class AboutDialog
    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region "Windows Form Designer generated code"
    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (Not (components) Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    #End Region

    Private label1 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private label4 As System.Windows.Forms.Label
    Private lnkWebsiteStd As System.Windows.Forms.LinkLabel
    Private lnkWebsiteRef As System.Windows.Forms.LinkLabel


    Private Sub InitializeComponent()
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(AboutDialog))
        Me.label1 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.lnkWebsiteStd = New System.Windows.Forms.LinkLabel()
        Me.lnkWebsiteRef = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'label1
        '
        resources.ApplyResources(Me.label1, "label1")
        Me.label1.Name = "label1"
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
        'label4
        '
        resources.ApplyResources(Me.label4, "label4")
        Me.label4.Name = "label4"
        '
        'lnkWebsiteStd
        '
        resources.ApplyResources(Me.lnkWebsiteStd, "lnkWebsiteStd")
        Me.lnkWebsiteStd.Name = "lnkWebsiteStd"
        Me.lnkWebsiteStd.TabStop = True
        AddHandler Me.lnkWebsiteStd.LinkClicked, New System.Windows.Forms.LinkLabelLinkClickedEventHandler(AddressOf Me.lnkWebsite_LinkClicked)
        '
        'lnkWebsiteRef
        '
        resources.ApplyResources(Me.lnkWebsiteRef, "lnkWebsiteRef")
        Me.lnkWebsiteRef.Name = "lnkWebsiteRef"
        Me.lnkWebsiteRef.TabStop = True
        AddHandler Me.lnkWebsiteRef.LinkClicked, New System.Windows.Forms.LinkLabelLinkClickedEventHandler(AddressOf Me.lnkWebsite_LinkClicked)
        '
        'AboutDialog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lnkWebsiteRef)
        Me.Controls.Add(Me.lnkWebsiteStd)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
