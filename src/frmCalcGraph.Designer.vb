<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCalcGraph
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents chtData As C1.Win.Chart.FlexChart
    Friend WithEvents btnClose As Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalcGraph))
        Me.chtData = New C1.Win.Chart.FlexChart()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.chtData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chtData
        '
        Me.chtData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chtData.AnimationLoad.Direction = CType(1, C1.Chart.AnimationDirection)
        Me.chtData.AnimationLoad.Duration = 400
        Me.chtData.AnimationLoad.Easing = CType(0, C1.Chart.Easing)
        Me.chtData.AnimationLoad.Type = CType(0, C1.Chart.AnimationType)
        Me.chtData.AnimationSettings = CType(0, C1.Chart.AnimationSettings)
        Me.chtData.AnimationUpdate.Duration = 400
        Me.chtData.AnimationUpdate.Easing = CType(0, C1.Chart.Easing)
        Me.chtData.AnimationUpdate.Type = CType(0, C1.Chart.AnimationType)
        Me.chtData.AxisX.AxisLine = True
        Me.chtData.AxisX.Chart = Me.chtData
        Me.chtData.AxisX.DataSource = Nothing
        Me.chtData.AxisX.GroupProvider = Nothing
        Me.chtData.AxisX.GroupSeparator = CType(0, C1.Chart.AxisGroupSeparator)
        Me.chtData.AxisX.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.chtData.AxisX.GroupVisibilityLevel = 0
        Me.chtData.AxisX.LabelMax = False
        Me.chtData.AxisX.LabelMin = False
        Me.chtData.AxisX.PlotAreaName = Nothing
        Me.chtData.AxisX.TimeUnit = CType(0, C1.Chart.TimeUnits)
        Me.chtData.AxisY.AxisLine = False
        Me.chtData.AxisY.Chart = Me.chtData
        Me.chtData.AxisY.DataSource = Nothing
        Me.chtData.AxisY.GroupProvider = Nothing
        Me.chtData.AxisY.GroupSeparator = CType(0, C1.Chart.AxisGroupSeparator)
        Me.chtData.AxisY.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.chtData.AxisY.GroupVisibilityLevel = 0
        Me.chtData.AxisY.LabelMax = False
        Me.chtData.AxisY.LabelMin = False
        Me.chtData.AxisY.PlotAreaName = Nothing
        Me.chtData.AxisY.TimeUnit = CType(0, C1.Chart.TimeUnits)
        Me.chtData.BackColor = System.Drawing.SystemColors.Window
        Me.chtData.DataLabel.Angle = 0
        Me.chtData.DataLabel.Border = False
        Me.chtData.DataLabel.ConnectingLine = False
        Me.chtData.DataLabel.Content = Nothing
        Me.chtData.DataLabel.ContentOptions = CType(2, C1.Chart.ContentOptions)
        Me.chtData.DataLabel.MaxAutoLabels = 100
        Me.chtData.DataLabel.MaxLines = 0
        Me.chtData.DataLabel.MaxWidth = 0
        Me.chtData.DataLabel.Offset = 0
        Me.chtData.DataLabel.Overlapping = CType(0, C1.Chart.LabelOverlapping)
        Me.chtData.DataLabel.OverlappingOptions = CType(2, C1.Chart.LabelOverlappingOptions)
        Me.chtData.DataLabel.Position = CType(0, C1.Chart.LabelPosition)
        Me.chtData.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.chtData.Legend.ItemMaxWidth = 0
        Me.chtData.Legend.Orientation = CType(0, C1.Chart.Orientation)
        Me.chtData.Legend.Position = CType(1, C1.Chart.Position)
        Me.chtData.Legend.Reversed = False
        Me.chtData.Legend.ScrollBars = CType(0, C1.Chart.LegendScrollBars)
        Me.chtData.Legend.TextWrapping = CType(0, C1.Chart.TextWrapping)
        Me.chtData.Legend.Title = Nothing
        Me.chtData.Location = New System.Drawing.Point(10, 10)
        Me.chtData.Margin = New System.Windows.Forms.Padding(10)
        Me.chtData.Name = "chtData"
        ElementSize1.SizeType = CType(0, C1.Chart.ElementSizeType)
        ElementSize1.Value = 70.0R
        Me.chtData.Options.ClusterSize = ElementSize1
        Me.chtData.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.chtData.SelectedSeries = Nothing
        Me.chtData.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Me.chtData.Size = New System.Drawing.Size(397, 293)
        Me.chtData.TabIndex = 0
        Me.chtData.ToolTip.Content = ""
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(318, 313)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(89, 27)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmCalcGraph
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(416, 350)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.chtData)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCalcGraph"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LtBod Calculator Graph"
        CType(Me.chtData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
