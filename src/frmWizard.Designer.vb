<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmWizard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnBuild As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDefaults As System.Windows.Forms.Button
    Friend WithEvents btnCheck As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnProcedure As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fgReaches As MyFlexGrid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents fgBranches As MyFlexGrid
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents picNetwork As System.Windows.Forms.PictureBox
    Friend WithEvents TabMain As System.Windows.Forms.TabControl
    Friend WithEvents vsNetwork As System.Windows.Forms.VScrollBar
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents picGreen As System.Windows.Forms.PictureBox
    Friend WithEvents picRed As System.Windows.Forms.PictureBox
    Friend WithEvents udNumBranches As System.Windows.Forms.NumericUpDown
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard))
        Me.btnBuild = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDefaults = New System.Windows.Forms.Button()
        Me.btnCheck = New System.Windows.Forms.Button()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnProcedure = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.udNumBranches = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fgReaches = New MyFlexGrid()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.fgBranches = New MyFlexGrid()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.picNetwork = New System.Windows.Forms.PictureBox()
        Me.vsNetwork = New System.Windows.Forms.VScrollBar()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.picGreen = New System.Windows.Forms.PictureBox()
        Me.picRed = New System.Windows.Forms.PictureBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TabMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.udNumBranches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.fgReaches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgBranches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.picNetwork, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBuild
        '
        Me.btnBuild.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuild.Location = New System.Drawing.Point(531, 605)
        Me.btnBuild.Name = "btnBuild"
        Me.btnBuild.Size = New System.Drawing.Size(86, 30)
        Me.btnBuild.TabIndex = 3
        Me.btnBuild.Text = "&Build"
        Me.btnBuild.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(627, 605)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 30)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDefaults
        '
        Me.btnDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnDefaults, "This displays the ""Defaults"" dialog which allows you to define default values that will be used for newly created branches and reaches.")
        Me.btnDefaults.Location = New System.Drawing.Point(10, 605)
        Me.btnDefaults.Name = "btnDefaults"
        Me.HelpProvider1.SetShowHelp(Me.btnDefaults, True)
        Me.btnDefaults.Size = New System.Drawing.Size(86, 30)
        Me.btnDefaults.TabIndex = 1
        Me.btnDefaults.Text = "&Defaults..."
        Me.ToolTip.SetToolTip(Me.btnDefaults, "Assign defaults for new branches and reaches")
        Me.btnDefaults.UseVisualStyleBackColor = True
        '
        'btnCheck
        '
        Me.btnCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnCheck, "Click this to have GaEst check the validity of your model's structure.")
        Me.btnCheck.Location = New System.Drawing.Point(106, 605)
        Me.btnCheck.Name = "btnCheck"
        Me.HelpProvider1.SetShowHelp(Me.btnCheck, True)
        Me.btnCheck.Size = New System.Drawing.Size(86, 30)
        Me.btnCheck.TabIndex = 2
        Me.btnCheck.Text = "&Check..."
        Me.ToolTip.SetToolTip(Me.btnCheck, "Check validity of model structure")
        Me.btnCheck.UseVisualStyleBackColor = True
        '
        'TabMain
        '
        Me.TabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabMain.Controls.Add(Me.TabPage1)
        Me.TabMain.Controls.Add(Me.TabPage2)
        Me.TabMain.HotTrack = True
        Me.TabMain.Location = New System.Drawing.Point(10, 10)
        Me.TabMain.Multiline = True
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(703, 585)
        Me.TabMain.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnProcedure)
        Me.TabPage1.Controls.Add(Me.txtName)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtDescription)
        Me.TabPage1.Controls.Add(Me.udNumBranches)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(695, 557)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Model Data"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnProcedure
        '
        Me.btnProcedure.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnProcedure, "Click this button to get a really big dialog box containing instructions on how to methodically build a new model from scratch using this form.")
        Me.btnProcedure.ImageIndex = 0
        Me.btnProcedure.Location = New System.Drawing.Point(579, 167)
        Me.btnProcedure.Name = "btnProcedure"
        Me.HelpProvider1.SetShowHelp(Me.btnProcedure, True)
        Me.btnProcedure.Size = New System.Drawing.Size(105, 30)
        Me.btnProcedure.TabIndex = 5
        Me.btnProcedure.Text = "&Instructions..."
        Me.btnProcedure.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtName, "Enter a descriptive name for the model to be built.")
        Me.txtName.Location = New System.Drawing.Point(221, 138)
        Me.txtName.Name = "txtName"
        Me.HelpProvider1.SetShowHelp(Me.txtName, True)
        Me.txtName.Size = New System.Drawing.Size(463, 23)
        Me.txtName.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)
        Me.Label3.Location = New System.Drawing.Point(10, 207)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(674, 29)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "List of Branches in Model:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Info
        Me.HelpProvider1.SetHelpString(Me.txtDescription, "Read this to learn about how to build a new model from scratch (or rebuild an existing model).")
        Me.txtDescription.Location = New System.Drawing.Point(10, 10)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtDescription, True)
        Me.txtDescription.Size = New System.Drawing.Size(674, 118)
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.TabStop = False
        Me.txtDescription.Text = resources.GetString("txtDescription.Text")
        '
        'udNumBranches
        '
        Me.HelpProvider1.SetHelpString(Me.udNumBranches, resources.GetString("udNumBranches.HelpString"))
        Me.udNumBranches.Location = New System.Drawing.Point(221, 167)
        Me.udNumBranches.Name = "udNumBranches"
        Me.HelpProvider1.SetShowHelp(Me.udNumBranches, True)
        Me.udNumBranches.Size = New System.Drawing.Size(67, 23)
        Me.udNumBranches.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 167)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(211, 25)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Desired N&umber of Branches:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.fgReaches)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.fgBranches)
        Me.Panel1.Location = New System.Drawing.Point(10, 236)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(674, 308)
        Me.Panel1.TabIndex = 7
        '
        'fgReaches
        '
        Me.fgReaches.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.None
        Me.fgReaches.AllowSorting = C1.Win.FlexGrid.AllowSortingEnum.None
        Me.fgReaches.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.fgReaches.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.None
        Me.fgReaches.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgReaches.ColumnPickerInfo.ShowToolButton = False
        Me.fgReaches.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.fgReaches, "This is a list of all reaches in the branch selected above, along with limited parametric data.")
        Me.fgReaches.HighLight = C1.Win.FlexGrid.HighLightEnum.Always
        Me.fgReaches.KeyActionEnter = C1.Win.FlexGrid.KeyActionEnum.None
        Me.fgReaches.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgReaches.Location = New System.Drawing.Point(0, 165)
        Me.fgReaches.Name = "fgReaches"
        Me.HelpProvider1.SetShowHelp(Me.fgReaches, True)
        Me.fgReaches.ShowSortPosition = C1.Win.FlexGrid.ShowSortPositionEnum.None
        Me.fgReaches.Size = New System.Drawing.Size(674, 143)
        Me.fgReaches.TabIndex = 3
        Me.fgReaches.UseCompatibleTextRendering = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)
        Me.Label2.Location = New System.Drawing.Point(0, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(674, 30)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "List of Segments in Selected Branch:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 130)
        Me.Splitter1.MinExtra = 50
        Me.Splitter1.MinSize = 50
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(674, 5)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'fgBranches
        '
        Me.fgBranches.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.None
        Me.fgBranches.AllowSorting = C1.Win.FlexGrid.AllowSortingEnum.None
        Me.fgBranches.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.fgBranches.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.None
        Me.fgBranches.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgBranches.ColumnPickerInfo.ShowToolButton = False
        Me.fgBranches.Dock = System.Windows.Forms.DockStyle.Top
        Me.HelpProvider1.SetHelpString(Me.fgBranches, resources.GetString("fgBranches.HelpString"))
        Me.fgBranches.KeyActionEnter = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgBranches.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgBranches.Location = New System.Drawing.Point(0, 2)
        Me.fgBranches.Name = "fgBranches"
        Me.HelpProvider1.SetShowHelp(Me.fgBranches, True)
        Me.fgBranches.ShowSortPosition = C1.Win.FlexGrid.ShowSortPositionEnum.None
        Me.fgBranches.Size = New System.Drawing.Size(674, 128)
        Me.fgBranches.TabIndex = 0
        Me.fgBranches.UseCompatibleTextRendering = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 138)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(211, 24)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Descriptive &Name for New Model:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.picNetwork)
        Me.TabPage2.Controls.Add(Me.vsNetwork)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(695, 557)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Network Diagram"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'picNetwork
        '
        Me.picNetwork.BackColor = System.Drawing.SystemColors.Window
        Me.picNetwork.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picNetwork.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.picNetwork, resources.GetString("picNetwork.HelpString"))
        Me.picNetwork.Location = New System.Drawing.Point(4, 4)
        Me.picNetwork.Name = "picNetwork"
        Me.HelpProvider1.SetShowHelp(Me.picNetwork, True)
        Me.picNetwork.Size = New System.Drawing.Size(668, 549)
        Me.picNetwork.TabIndex = 0
        Me.picNetwork.TabStop = False
        '
        'vsNetwork
        '
        Me.vsNetwork.Dock = System.Windows.Forms.DockStyle.Right
        Me.vsNetwork.Location = New System.Drawing.Point(672, 4)
        Me.vsNetwork.Name = "vsNetwork"
        Me.vsNetwork.Size = New System.Drawing.Size(19, 549)
        Me.vsNetwork.SmallChange = 3
        Me.vsNetwork.TabIndex = 0
        '
        'picGreen
        '
        Me.picGreen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.picGreen, "This icon tells you at a glance whether your model structure is valid.")
        Me.picGreen.Image = CType(resources.GetObject("picGreen.Image"), System.Drawing.Image)
        Me.picGreen.Location = New System.Drawing.Point(202, 610)
        Me.picGreen.Name = "picGreen"
        Me.HelpProvider1.SetShowHelp(Me.picGreen, True)
        Me.picGreen.Size = New System.Drawing.Size(16, 16)
        Me.picGreen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picGreen.TabIndex = 5
        Me.picGreen.TabStop = False
        Me.ToolTip.SetToolTip(Me.picGreen, "Your model structure is correct. Good job!")
        '
        'picRed
        '
        Me.picRed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.picRed, "This icon tells you at a glance whether your model structure is valid.")
        Me.picRed.Image = CType(resources.GetObject("picRed.Image"), System.Drawing.Image)
        Me.picRed.Location = New System.Drawing.Point(202, 610)
        Me.picRed.Name = "picRed"
        Me.HelpProvider1.SetShowHelp(Me.picRed, True)
        Me.picRed.Size = New System.Drawing.Size(16, 16)
        Me.picRed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRed.TabIndex = 5
        Me.picRed.TabStop = False
        Me.ToolTip.SetToolTip(Me.picRed, "One or more errors were found in your model's structure at this time.\nClick ""Check..."" to view details.")
        Me.picRed.Visible = False
        '
        'frmWizard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(723, 642)
        Me.Controls.Add(Me.TabMain)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDefaults)
        Me.Controls.Add(Me.btnBuild)
        Me.Controls.Add(Me.btnCheck)
        Me.Controls.Add(Me.picRed)
        Me.Controls.Add(Me.picGreen)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(595, 522)
        Me.Name = "frmWizard"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Build New Model"
        Me.TabMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.udNumBranches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.fgReaches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgBranches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.picNetwork, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
