Namespace Forms

Partial Class GraphDialog

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing AndAlso (Not components Is Nothing)) Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub


    Private components As System.ComponentModel.IContainer


    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphDialog))
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tslIndicator = New System.Windows.Forms.ToolStripLabel
        Me.tscIndicator = New System.Windows.Forms.ToolStripComboBox
        Me.tss1 = New System.Windows.Forms.ToolStripSeparator
        Me.tscDisplay = New System.Windows.Forms.ToolStripComboBox
        Me.tss2 = New System.Windows.Forms.ToolStripSeparator
        Me.tslDrawMultiple = New System.Windows.Forms.ToolStripLabel
        Me.tscDrawMultiple = New System.Windows.Forms.ToolStripComboBox
        Me.tss3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbResetGraph = New System.Windows.Forms.ToolStripButton
        Me.tss4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbCopyToClipboard = New System.Windows.Forms.ToolStripButton
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton
        Me.pnlGraph = New System.Windows.Forms.Panel
        Me.gSurface = New NPlot.Windows.PlotSurface2D
        Me.toolStrip1.SuspendLayout()
        Me.pnlGraph.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslIndicator, Me.tscIndicator, Me.tss1, Me.tscDisplay, Me.tss2, Me.tslDrawMultiple, Me.tscDrawMultiple, Me.tss3, Me.tsbResetGraph, Me.tss4, Me.tsbCopyToClipboard, Me.tsbPrint})
        resources.ApplyResources(Me.toolStrip1, "toolStrip1")
        Me.toolStrip1.Name = "toolStrip1"
        '
        'tslIndicator
        '
        Me.tslIndicator.Name = "tslIndicator"
        resources.ApplyResources(Me.tslIndicator, "tslIndicator")
        '
        'tscIndicator
        '
        Me.tscIndicator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.tscIndicator, "tscIndicator")
        Me.tscIndicator.Name = "tscIndicator"
        AddHandler Me.tscIndicator.SelectedIndexChanged, New System.EventHandler(AddressOf Me.tscIndicator_SelectedIndexChanged)
        '
        'tss1
        '
        Me.tss1.Name = "tss1"
        resources.ApplyResources(Me.tss1, "tss1")
        '
        'tscDisplay
        '
        Me.tscDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscDisplay.Name = "tscDisplay"
        resources.ApplyResources(Me.tscDisplay, "tscDisplay")
        AddHandler Me.tscDisplay.SelectedIndexChanged, New System.EventHandler(AddressOf Me.tscDisplay_SelectedIndexChanged)
        '
        'tss2
        '
        Me.tss2.Name = "tss2"
        resources.ApplyResources(Me.tss2, "tss2")
        '
        'tslDrawMultiple
        '
        Me.tslDrawMultiple.Name = "tslDrawMultiple"
        resources.ApplyResources(Me.tslDrawMultiple, "tslDrawMultiple")
        '
        'tscDrawMultiple
        '
        Me.tscDrawMultiple.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscDrawMultiple.Name = "tscDrawMultiple"
        resources.ApplyResources(Me.tscDrawMultiple, "tscDrawMultiple")
        AddHandler Me.tscDrawMultiple.SelectedIndexChanged, New System.EventHandler(AddressOf Me.tscDrawMultiple_SelectedIndexChanged)
        '
        'tss3
        '
        Me.tss3.Name = "tss3"
        resources.ApplyResources(Me.tss3, "tss3")
        '
        'tsbResetGraph
        '
        Me.tsbResetGraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbResetGraph.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_ResetGraph
        resources.ApplyResources(Me.tsbResetGraph, "tsbResetGraph")
        Me.tsbResetGraph.Name = "tsbResetGraph"
        AddHandler Me.tsbResetGraph.Click, New System.EventHandler(AddressOf Me.tsbResetGraph_Click)
        '
        'tss4
        '
        Me.tss4.Name = "tss4"
        resources.ApplyResources(Me.tss4, "tss4")
        '
        'tsbCopyToClipboard
        '
        Me.tsbCopyToClipboard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCopyToClipboard.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Copy
        resources.ApplyResources(Me.tsbCopyToClipboard, "tsbCopyToClipboard")
        Me.tsbCopyToClipboard.Name = "tsbCopyToClipboard"
        AddHandler Me.tsbCopyToClipboard.Click, New System.EventHandler(AddressOf Me.tsbCopyToClipboard_Click)
        '
        'tsbPrint
        '
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrint.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Print
        resources.ApplyResources(Me.tsbPrint, "tsbPrint")
        Me.tsbPrint.Name = "tsbPrint"
        AddHandler Me.tsbPrint.Click, New System.EventHandler(AddressOf Me.tsbPrint_Click)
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
        'GraphDialog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlGraph)
        Me.Controls.Add(Me.toolStrip1)
        Me.MinimizeBox = False
        Me.Name = "GraphDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.pnlGraph.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private toolStrip1 As System.Windows.Forms.ToolStrip
    Private tslIndicator As System.Windows.Forms.ToolStripLabel
    Private tscIndicator As System.Windows.Forms.ToolStripComboBox
    Private tss1 As System.Windows.Forms.ToolStripSeparator
    Private tscDisplay As System.Windows.Forms.ToolStripComboBox
    Private tss2 As System.Windows.Forms.ToolStripSeparator
    Private tsbCopyToClipboard As System.Windows.Forms.ToolStripButton
    Private tsbPrint As System.Windows.Forms.ToolStripButton
    Private pnlGraph As System.Windows.Forms.Panel
    Private gSurface As NPlot.Windows.PlotSurface2D
    Private tslDrawMultiple As System.Windows.Forms.ToolStripLabel
    Private tscDrawMultiple As System.Windows.Forms.ToolStripComboBox
    Private tss4 As System.Windows.Forms.ToolStripSeparator
    Private tss3 As System.Windows.Forms.ToolStripSeparator
    Private tsbResetGraph As System.Windows.Forms.ToolStripButton
End Class

End Namespace
