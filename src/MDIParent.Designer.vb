<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIParent
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIParent))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.toolNewButton = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolNewDatasetButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolNewPopulationFileButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolOpenButton = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolOpenDatasetButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolOpenPopulationFileButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolOpenWindFileButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolSaveButton = New System.Windows.Forms.ToolStripButton()
        Me.toolSaveAsButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolPopulationFileList = New System.Windows.Forms.ToolStripButton()
        Me.toolWindFileList = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolHelpButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolDEBUGConvertV3ToV4 = New System.Windows.Forms.ToolStripButton()
        Me.toolDEBUGUpgradeV4 = New System.Windows.Forms.ToolStripButton()
        Me.toolDEBUGTestForm = New System.Windows.Forms.ToolStripButton()
        Me.toolDEBUGTest1 = New System.Windows.Forms.ToolStripButton()
        Me.dlgOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNewDataset = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNewPopulation = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileOpenDataset = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileOpenPopulation = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileOpenWind = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileReloadFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsPopulationFileList = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsWindFileList = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsMigrationUtility = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuWindowTileVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuWindowTileHorizontal = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuWindowOpenWindowsSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpView = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolNewButton, Me.toolOpenButton, Me.toolSaveButton, Me.toolSaveAsButton, Me.toolStripSeparator2, Me.toolPopulationFileList, Me.toolWindFileList, Me.ToolStripSeparator3, Me.toolHelpButton, Me.ToolStripSeparator6, Me.toolDEBUGConvertV3ToV4, Me.toolDEBUGUpgradeV4, Me.toolDEBUGTestForm, Me.toolDEBUGTest1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "TEST "
        '
        'toolNewButton
        '
        Me.toolNewButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolNewButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolNewDatasetButton, Me.toolNewPopulationFileButton})
        Me.toolNewButton.Image = CType(resources.GetObject("toolNewButton.Image"), System.Drawing.Image)
        Me.toolNewButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolNewButton.Name = "toolNewButton"
        Me.toolNewButton.Size = New System.Drawing.Size(32, 22)
        Me.toolNewButton.Text = "&New Dataset"
        '
        'toolNewDatasetButton
        '
        Me.toolNewDatasetButton.Name = "toolNewDatasetButton"
        Me.toolNewDatasetButton.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.toolNewDatasetButton.Size = New System.Drawing.Size(204, 22)
        Me.toolNewDatasetButton.Text = "New Dataset File"
        '
        'toolNewPopulationFileButton
        '
        Me.toolNewPopulationFileButton.Name = "toolNewPopulationFileButton"
        Me.toolNewPopulationFileButton.Size = New System.Drawing.Size(204, 22)
        Me.toolNewPopulationFileButton.Text = "New Population File"
        '
        'toolOpenButton
        '
        Me.toolOpenButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolOpenButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolOpenDatasetButton, Me.toolOpenPopulationFileButton, Me.toolOpenWindFileButton})
        Me.toolOpenButton.Image = CType(resources.GetObject("toolOpenButton.Image"), System.Drawing.Image)
        Me.toolOpenButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolOpenButton.Name = "toolOpenButton"
        Me.toolOpenButton.Size = New System.Drawing.Size(32, 22)
        Me.toolOpenButton.Text = "&Open Dataset"
        '
        'toolOpenDatasetButton
        '
        Me.toolOpenDatasetButton.Name = "toolOpenDatasetButton"
        Me.toolOpenDatasetButton.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.toolOpenDatasetButton.Size = New System.Drawing.Size(209, 22)
        Me.toolOpenDatasetButton.Text = "Open Dataset File"
        '
        'toolOpenPopulationFileButton
        '
        Me.toolOpenPopulationFileButton.Name = "toolOpenPopulationFileButton"
        Me.toolOpenPopulationFileButton.Size = New System.Drawing.Size(209, 22)
        Me.toolOpenPopulationFileButton.Text = "Open Population File"
        '
        'toolOpenWindFileButton
        '
        Me.toolOpenWindFileButton.Name = "toolOpenWindFileButton"
        Me.toolOpenWindFileButton.Size = New System.Drawing.Size(209, 22)
        Me.toolOpenWindFileButton.Text = "Open Wind FIle"
        '
        'toolSaveButton
        '
        Me.toolSaveButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolSaveButton.Image = My.Resources.Resources.SaveHH
        Me.toolSaveButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.toolSaveButton.Name = "toolSaveButton"
        Me.toolSaveButton.Size = New System.Drawing.Size(23, 22)
        Me.toolSaveButton.Text = "&Save"
        '
        'toolSaveAsButton
        '
        Me.toolSaveAsButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolSaveAsButton.Image = My.Resources.Resources.SaveAsHH
        Me.toolSaveAsButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.toolSaveAsButton.Name = "toolSaveAsButton"
        Me.toolSaveAsButton.Size = New System.Drawing.Size(23, 22)
        Me.toolSaveAsButton.Text = "Save &As"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'toolPopulationFileList
        '
        Me.toolPopulationFileList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolPopulationFileList.Image = My.Resources.Resources.abstract_group
        Me.toolPopulationFileList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolPopulationFileList.Name = "toolPopulationFileList"
        Me.toolPopulationFileList.Size = New System.Drawing.Size(23, 22)
        Me.toolPopulationFileList.Text = "Population File List"
        '
        'toolWindFileList
        '
        Me.toolWindFileList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolWindFileList.Image = My.Resources.Resources.spite_sun_rain
        Me.toolWindFileList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolWindFileList.Name = "toolWindFileList"
        Me.toolWindFileList.Size = New System.Drawing.Size(23, 22)
        Me.toolWindFileList.Text = "Wind File List"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'toolHelpButton
        '
        Me.toolHelpButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolHelpButton.Image = CType(resources.GetObject("toolHelpButton.Image"), System.Drawing.Image)
        Me.toolHelpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolHelpButton.Name = "toolHelpButton"
        Me.toolHelpButton.Size = New System.Drawing.Size(23, 22)
        Me.toolHelpButton.Text = "He&lp"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'toolDEBUGConvertV3ToV4
        '
        Me.toolDEBUGConvertV3ToV4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolDEBUGConvertV3ToV4.Image = My.Resources.Resources.Convert34
        Me.toolDEBUGConvertV3ToV4.ImageTransparentColor = System.Drawing.Color.White
        Me.toolDEBUGConvertV3ToV4.Name = "toolDEBUGConvertV3ToV4"
        Me.toolDEBUGConvertV3ToV4.Size = New System.Drawing.Size(23, 22)
        Me.toolDEBUGConvertV3ToV4.Text = "Convert v3 Database to v4"
        '
        'toolDEBUGUpgradeV4
        '
        Me.toolDEBUGUpgradeV4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolDEBUGUpgradeV4.Image = My.Resources.Resources.Upgrade4
        Me.toolDEBUGUpgradeV4.ImageTransparentColor = System.Drawing.Color.White
        Me.toolDEBUGUpgradeV4.Name = "toolDEBUGUpgradeV4"
        Me.toolDEBUGUpgradeV4.Size = New System.Drawing.Size(23, 22)
        Me.toolDEBUGUpgradeV4.Text = "NOT DONE Upgrade v4.0 database to v4.x"
        '
        'toolDEBUGTestForm
        '
        Me.toolDEBUGTestForm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolDEBUGTestForm.Image = My.Resources.Resources.Notepad_32x32
        Me.toolDEBUGTestForm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolDEBUGTestForm.Name = "toolDEBUGTestForm"
        Me.toolDEBUGTestForm.Size = New System.Drawing.Size(23, 22)
        Me.toolDEBUGTestForm.Text = "Test Form"
        '
        'toolDEBUGTest1
        '
        Me.toolDEBUGTest1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolDEBUGTest1.Image = My.Resources.Resources.Test1
        Me.toolDEBUGTest1.ImageTransparentColor = System.Drawing.Color.White
        Me.toolDEBUGTest1.Name = "toolDEBUGTest1"
        Me.toolDEBUGTest1.Size = New System.Drawing.Size(23, 22)
        Me.toolDEBUGTest1.Text = "Test dataset source matches output"
        '
        'dlgOpenFile
        '
        Me.dlgOpenFile.DefaultExt = "dat"
        Me.dlgOpenFile.Filter = "Dataset files|*.dat|All files|*.*"
        '
        'dlgSaveFile
        '
        Me.dlgSaveFile.DefaultExt = "dat"
        Me.dlgSaveFile.Filter = "Dataset files|*.dat|All files|*.*"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFile, Me.menuTools, Me.menuWindow, Me.menuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'menuFile
        '
        Me.menuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFileNew, Me.menuFileOpen, Me.menuFileReloadFile, Me.toolStripSeparator, Me.menuFileSave, Me.menuFileSaveAs, Me.toolStripSeparator1, Me.menuFileExit})
        Me.menuFile.Name = "menuFile"
        Me.menuFile.Size = New System.Drawing.Size(37, 20)
        Me.menuFile.Text = "&File"
        '
        'menuFileNew
        '
        Me.menuFileNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFileNewDataset, Me.menuFileNewPopulation})
        Me.menuFileNew.Image = CType(resources.GetObject("menuFileNew.Image"), System.Drawing.Image)
        Me.menuFileNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuFileNew.Name = "menuFileNew"
        Me.menuFileNew.Size = New System.Drawing.Size(150, 22)
        Me.menuFileNew.Text = "&New"
        '
        'menuFileNewDataset
        '
        Me.menuFileNewDataset.Name = "menuFileNewDataset"
        Me.menuFileNewDataset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.menuFileNewDataset.Size = New System.Drawing.Size(204, 22)
        Me.menuFileNewDataset.Text = "New &Dataset File"
        '
        'menuFileNewPopulation
        '
        Me.menuFileNewPopulation.Name = "menuFileNewPopulation"
        Me.menuFileNewPopulation.Size = New System.Drawing.Size(204, 22)
        Me.menuFileNewPopulation.Text = "New &Population File"
        '
        'menuFileOpen
        '
        Me.menuFileOpen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFileOpenDataset, Me.menuFileOpenPopulation, Me.menuFileOpenWind})
        Me.menuFileOpen.Image = CType(resources.GetObject("menuFileOpen.Image"), System.Drawing.Image)
        Me.menuFileOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuFileOpen.Name = "menuFileOpen"
        Me.menuFileOpen.Size = New System.Drawing.Size(150, 22)
        Me.menuFileOpen.Text = "&Open"
        '
        'menuFileOpenDataset
        '
        Me.menuFileOpenDataset.Name = "menuFileOpenDataset"
        Me.menuFileOpenDataset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.menuFileOpenDataset.Size = New System.Drawing.Size(209, 22)
        Me.menuFileOpenDataset.Text = "Open &Dataset File"
        '
        'menuFileOpenPopulation
        '
        Me.menuFileOpenPopulation.Name = "menuFileOpenPopulation"
        Me.menuFileOpenPopulation.Size = New System.Drawing.Size(209, 22)
        Me.menuFileOpenPopulation.Text = "Open &Population File"
        '
        'menuFileOpenWind
        '
        Me.menuFileOpenWind.Name = "menuFileOpenWind"
        Me.menuFileOpenWind.Size = New System.Drawing.Size(209, 22)
        Me.menuFileOpenWind.Text = "Open &Wind File"
        '
        'menuFileReloadFile
        '
        Me.menuFileReloadFile.Name = "menuFileReloadFile"
        Me.menuFileReloadFile.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.menuFileReloadFile.Size = New System.Drawing.Size(150, 22)
        Me.menuFileReloadFile.Text = "Reload File"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(147, 6)
        '
        'menuFileSave
        '
        Me.menuFileSave.Image = CType(resources.GetObject("menuFileSave.Image"), System.Drawing.Image)
        Me.menuFileSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuFileSave.Name = "menuFileSave"
        Me.menuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.menuFileSave.Size = New System.Drawing.Size(150, 22)
        Me.menuFileSave.Text = "&Save"
        '
        'menuFileSaveAs
        '
        Me.menuFileSaveAs.Name = "menuFileSaveAs"
        Me.menuFileSaveAs.Size = New System.Drawing.Size(150, 22)
        Me.menuFileSaveAs.Text = "Save &As"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(147, 6)
        '
        'menuFileExit
        '
        Me.menuFileExit.Name = "menuFileExit"
        Me.menuFileExit.Size = New System.Drawing.Size(150, 22)
        Me.menuFileExit.Text = "E&xit"
        '
        'menuTools
        '
        Me.menuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuToolsPopulationFileList, Me.menuToolsWindFileList, Me.menuToolsMigrationUtility, Me.menuToolsOptions})
        Me.menuTools.Name = "menuTools"
        Me.menuTools.Size = New System.Drawing.Size(48, 20)
        Me.menuTools.Text = "&Tools"
        '
        'menuToolsPopulationFileList
        '
        Me.menuToolsPopulationFileList.Name = "menuToolsPopulationFileList"
        Me.menuToolsPopulationFileList.Size = New System.Drawing.Size(174, 22)
        Me.menuToolsPopulationFileList.Text = "Population File List"
        '
        'menuToolsWindFileList
        '
        Me.menuToolsWindFileList.Name = "menuToolsWindFileList"
        Me.menuToolsWindFileList.Size = New System.Drawing.Size(174, 22)
        Me.menuToolsWindFileList.Text = "Wind File List"
        '
        'menuToolsMigrationUtility
        '
        Me.menuToolsMigrationUtility.Name = "menuToolsMigrationUtility"
        Me.menuToolsMigrationUtility.Size = New System.Drawing.Size(174, 22)
        Me.menuToolsMigrationUtility.Text = "Migration Utility"
        '
        'menuToolsOptions
        '
        Me.menuToolsOptions.Name = "menuToolsOptions"
        Me.menuToolsOptions.Size = New System.Drawing.Size(174, 22)
        Me.menuToolsOptions.Text = "&Options"
        '
        'menuWindow
        '
        Me.menuWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuWindowTileVertical, Me.menuWindowTileHorizontal, Me.menuWindowOpenWindowsSeparator})
        Me.menuWindow.Name = "menuWindow"
        Me.menuWindow.Size = New System.Drawing.Size(63, 20)
        Me.menuWindow.Text = "&Window"
        '
        'menuWindowTileVertical
        '
        Me.menuWindowTileVertical.Name = "menuWindowTileVertical"
        Me.menuWindowTileVertical.Size = New System.Drawing.Size(151, 22)
        Me.menuWindowTileVertical.Text = "Tile Vertical"
        '
        'menuWindowTileHorizontal
        '
        Me.menuWindowTileHorizontal.Name = "menuWindowTileHorizontal"
        Me.menuWindowTileHorizontal.Size = New System.Drawing.Size(151, 22)
        Me.menuWindowTileHorizontal.Text = "Tile Horizontal"
        '
        'menuWindowOpenWindowsSeparator
        '
        Me.menuWindowOpenWindowsSeparator.Name = "menuWindowOpenWindowsSeparator"
        Me.menuWindowOpenWindowsSeparator.Size = New System.Drawing.Size(148, 6)
        '
        'menuHelp
        '
        Me.menuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuHelpView, Me.toolStripSeparator8, Me.menuHelpAbout})
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelp.Size = New System.Drawing.Size(44, 20)
        Me.menuHelp.Text = "&Help"
        '
        'menuHelpView
        '
        Me.menuHelpView.Name = "menuHelpView"
        Me.menuHelpView.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menuHelpView.Size = New System.Drawing.Size(146, 22)
        Me.menuHelpView.Text = "&View Help"
        '
        'toolStripSeparator8
        '
        Me.toolStripSeparator8.Name = "toolStripSeparator8"
        Me.toolStripSeparator8.Size = New System.Drawing.Size(143, 6)
        '
        'menuHelpAbout
        '
        Me.menuHelpAbout.Name = "menuHelpAbout"
        Me.menuHelpAbout.Size = New System.Drawing.Size(146, 22)
        Me.menuHelpAbout.Text = "&About..."
        '
        'MDIParent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MDIParent"
        Me.Text = "CAP88-PC"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents dlgOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents toolSaveButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolHelpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolSaveAsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents dlgSaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuWindowTileVertical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuWindowTileHorizontal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuWindowOpenWindowsSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolDEBUGConvertV3ToV4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuFileNewDataset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileNewPopulation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileOpenDataset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileOpenPopulation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileOpenWind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolOpenButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents toolOpenDatasetButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolOpenPopulationFileButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolOpenWindFileButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolNewButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents toolNewDatasetButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolNewPopulationFileButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolPopulationFileList As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuToolsPopulationFileList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolWindFileList As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuToolsWindFileList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileReloadFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsMigrationUtility As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolDEBUGUpgradeV4 As ToolStripButton
    Friend WithEvents toolDEBUGTest1 As ToolStripButton
    Friend WithEvents toolDEBUGTestForm As ToolStripButton
End Class
