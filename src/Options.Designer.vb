<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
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
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("General")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Population/Wind Files")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Advanced")
        Me.treeOptions = New System.Windows.Forms.TreeView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.tabOptions = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.pnlGeneral = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnDatasetFilesSource = New System.Windows.Forms.Button
        Me.txtDatasetFilesSource = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnFortranFiles = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtFortranFiles = New System.Windows.Forms.TextBox
        Me.tabPopWindFiles = New System.Windows.Forms.TabPage
        Me.pnlPopWindFiles = New System.Windows.Forms.Panel
        Me.chkWindFilesSourceIncludeSubFolders = New System.Windows.Forms.CheckBox
        Me.txtWindFilesSource = New System.Windows.Forms.TextBox
        Me.btnWindFilesSource = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkPopFilesSourceIncludeSubFolders = New System.Windows.Forms.CheckBox
        Me.txtPopFilesSource = New System.Windows.Forms.TextBox
        Me.btnPopFilesSource = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabAdvanced = New System.Windows.Forms.TabPage
        Me.pnlAdvanced = New System.Windows.Forms.Panel
        Me.barRefreshUpgrade = New System.Windows.Forms.ProgressBar
        Me.Label13 = New System.Windows.Forms.Label
        Me.barRefreshFortran = New System.Windows.Forms.ProgressBar
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnRefreshUpgrade = New System.Windows.Forms.Button
        Me.btnRefreshFortran = New System.Windows.Forms.Button
        Me.txtMessageLogLocation = New System.Windows.Forms.TextBox
        Me.btnMessageLogLocation = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkIsFirstRun = New System.Windows.Forms.CheckBox
        Me.dlgSelectFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.errorsOptions = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlOptions = New System.Windows.Forms.Panel
        Me.tabOptions.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.pnlGeneral.SuspendLayout()
        Me.tabPopWindFiles.SuspendLayout()
        Me.pnlPopWindFiles.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        Me.pnlAdvanced.SuspendLayout()
        CType(Me.errorsOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'treeOptions
        '
        Me.treeOptions.Location = New System.Drawing.Point(12, 12)
        Me.treeOptions.Name = "treeOptions"
        TreeNode1.Name = "General"
        TreeNode1.Text = "General"
        TreeNode2.Name = "PopWindFiles"
        TreeNode2.Text = "Population/Wind Files"
        TreeNode3.Name = "Advanced"
        TreeNode3.Text = "Advanced"
        Me.treeOptions.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Me.treeOptions.ShowLines = False
        Me.treeOptions.Size = New System.Drawing.Size(173, 280)
        Me.treeOptions.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(191, 290)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(473, 2)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnOK.Location = New System.Drawing.Point(507, 302)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(588, 302)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.tabGeneral)
        Me.tabOptions.Controls.Add(Me.tabPopWindFiles)
        Me.tabOptions.Controls.Add(Me.tabAdvanced)
        Me.tabOptions.Location = New System.Drawing.Point(29, 309)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.SelectedIndex = 0
        Me.tabOptions.Size = New System.Drawing.Size(472, 272)
        Me.tabOptions.TabIndex = 5
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.pnlGeneral)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(464, 246)
        Me.tabGeneral.TabIndex = 2
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'pnlGeneral
        '
        Me.pnlGeneral.Controls.Add(Me.Label6)
        Me.pnlGeneral.Controls.Add(Me.btnDatasetFilesSource)
        Me.pnlGeneral.Controls.Add(Me.txtDatasetFilesSource)
        Me.pnlGeneral.Controls.Add(Me.Label12)
        Me.pnlGeneral.Controls.Add(Me.btnFortranFiles)
        Me.pnlGeneral.Controls.Add(Me.Label11)
        Me.pnlGeneral.Controls.Add(Me.txtFortranFiles)
        Me.pnlGeneral.Location = New System.Drawing.Point(3, 3)
        Me.pnlGeneral.Name = "pnlGeneral"
        Me.pnlGeneral.Size = New System.Drawing.Size(458, 237)
        Me.pnlGeneral.TabIndex = 6
        Me.pnlGeneral.Tag = "General"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(271, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Dataset Folder (especially used by the Migrate Files tool)"
        '
        'btnDatasetFilesSource
        '
        Me.btnDatasetFilesSource.Location = New System.Drawing.Point(405, 45)
        Me.btnDatasetFilesSource.Name = "btnDatasetFilesSource"
        Me.btnDatasetFilesSource.Size = New System.Drawing.Size(27, 23)
        Me.btnDatasetFilesSource.TabIndex = 1
        Me.btnDatasetFilesSource.Text = "..."
        Me.btnDatasetFilesSource.UseVisualStyleBackColor = True
        '
        'txtDatasetFilesSource
        '
        Me.txtDatasetFilesSource.Location = New System.Drawing.Point(7, 49)
        Me.txtDatasetFilesSource.Name = "txtDatasetFilesSource"
        Me.txtDatasetFilesSource.ReadOnly = True
        Me.txtDatasetFilesSource.Size = New System.Drawing.Size(391, 20)
        Me.txtDatasetFilesSource.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 96)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(91, 13)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "FORTRAN Folder"
        '
        'btnFortranFiles
        '
        Me.btnFortranFiles.Location = New System.Drawing.Point(405, 108)
        Me.btnFortranFiles.Name = "btnFortranFiles"
        Me.btnFortranFiles.Size = New System.Drawing.Size(27, 23)
        Me.btnFortranFiles.TabIndex = 3
        Me.btnFortranFiles.Text = "..."
        Me.btnFortranFiles.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(4, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "General"
        '
        'txtFortranFiles
        '
        Me.txtFortranFiles.Location = New System.Drawing.Point(7, 112)
        Me.txtFortranFiles.Name = "txtFortranFiles"
        Me.txtFortranFiles.ReadOnly = True
        Me.txtFortranFiles.Size = New System.Drawing.Size(391, 20)
        Me.txtFortranFiles.TabIndex = 2
        '
        'tabPopWindFiles
        '
        Me.tabPopWindFiles.Controls.Add(Me.pnlPopWindFiles)
        Me.tabPopWindFiles.Location = New System.Drawing.Point(4, 22)
        Me.tabPopWindFiles.Name = "tabPopWindFiles"
        Me.tabPopWindFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPopWindFiles.Size = New System.Drawing.Size(464, 246)
        Me.tabPopWindFiles.TabIndex = 0
        Me.tabPopWindFiles.Text = "Pop/Wind Files"
        Me.tabPopWindFiles.UseVisualStyleBackColor = True
        '
        'pnlPopWindFiles
        '
        Me.pnlPopWindFiles.Controls.Add(Me.chkWindFilesSourceIncludeSubFolders)
        Me.pnlPopWindFiles.Controls.Add(Me.txtWindFilesSource)
        Me.pnlPopWindFiles.Controls.Add(Me.btnWindFilesSource)
        Me.pnlPopWindFiles.Controls.Add(Me.Label3)
        Me.pnlPopWindFiles.Controls.Add(Me.Label5)
        Me.pnlPopWindFiles.Controls.Add(Me.Label4)
        Me.pnlPopWindFiles.Controls.Add(Me.chkPopFilesSourceIncludeSubFolders)
        Me.pnlPopWindFiles.Controls.Add(Me.txtPopFilesSource)
        Me.pnlPopWindFiles.Controls.Add(Me.btnPopFilesSource)
        Me.pnlPopWindFiles.Controls.Add(Me.Label2)
        Me.pnlPopWindFiles.Controls.Add(Me.Label1)
        Me.pnlPopWindFiles.Location = New System.Drawing.Point(3, 3)
        Me.pnlPopWindFiles.Name = "pnlPopWindFiles"
        Me.pnlPopWindFiles.Size = New System.Drawing.Size(458, 237)
        Me.pnlPopWindFiles.TabIndex = 0
        Me.pnlPopWindFiles.Tag = "PopWindFiles"
        '
        'chkWindFilesSourceIncludeSubFolders
        '
        Me.chkWindFilesSourceIncludeSubFolders.AutoSize = True
        Me.chkWindFilesSourceIncludeSubFolders.Location = New System.Drawing.Point(77, 192)
        Me.chkWindFilesSourceIncludeSubFolders.Name = "chkWindFilesSourceIncludeSubFolders"
        Me.chkWindFilesSourceIncludeSubFolders.Size = New System.Drawing.Size(115, 17)
        Me.chkWindFilesSourceIncludeSubFolders.TabIndex = 55
        Me.chkWindFilesSourceIncludeSubFolders.Text = "Include sub-folders"
        Me.chkWindFilesSourceIncludeSubFolders.UseVisualStyleBackColor = True
        '
        'txtWindFilesSource
        '
        Me.txtWindFilesSource.Location = New System.Drawing.Point(77, 165)
        Me.txtWindFilesSource.Name = "txtWindFilesSource"
        Me.txtWindFilesSource.ReadOnly = True
        Me.txtWindFilesSource.Size = New System.Drawing.Size(341, 20)
        Me.txtWindFilesSource.TabIndex = 52
        '
        'btnWindFilesSource
        '
        Me.btnWindFilesSource.Location = New System.Drawing.Point(424, 163)
        Me.btnWindFilesSource.Name = "btnWindFilesSource"
        Me.btnWindFilesSource.Size = New System.Drawing.Size(25, 23)
        Me.btnWindFilesSource.TabIndex = 53
        Me.btnWindFilesSource.Text = "..."
        Me.btnWindFilesSource.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Wind"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(344, 26)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "The filename stored in the dataset is searched for in order: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1) exact match, 2) same folde" & _
            "r as dataset, 3) user folder assigned below"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(285, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "All files will be displayed alphabetically in the drop-down list."
        '
        'chkPopFilesSourceIncludeSubFolders
        '
        Me.chkPopFilesSourceIncludeSubFolders.AutoSize = True
        Me.chkPopFilesSourceIncludeSubFolders.Location = New System.Drawing.Point(77, 132)
        Me.chkPopFilesSourceIncludeSubFolders.Name = "chkPopFilesSourceIncludeSubFolders"
        Me.chkPopFilesSourceIncludeSubFolders.Size = New System.Drawing.Size(115, 17)
        Me.chkPopFilesSourceIncludeSubFolders.TabIndex = 40
        Me.chkPopFilesSourceIncludeSubFolders.Text = "Include sub-folders"
        Me.chkPopFilesSourceIncludeSubFolders.UseVisualStyleBackColor = True
        '
        'txtPopFilesSource
        '
        Me.txtPopFilesSource.Location = New System.Drawing.Point(77, 105)
        Me.txtPopFilesSource.Name = "txtPopFilesSource"
        Me.txtPopFilesSource.ReadOnly = True
        Me.txtPopFilesSource.Size = New System.Drawing.Size(341, 20)
        Me.txtPopFilesSource.TabIndex = 37
        '
        'btnPopFilesSource
        '
        Me.btnPopFilesSource.Location = New System.Drawing.Point(424, 103)
        Me.btnPopFilesSource.Name = "btnPopFilesSource"
        Me.btnPopFilesSource.Size = New System.Drawing.Size(25, 23)
        Me.btnPopFilesSource.TabIndex = 38
        Me.btnPopFilesSource.Text = "..."
        Me.btnPopFilesSource.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Population"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(155, 13)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Population and Wind Files"
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Controls.Add(Me.pnlAdvanced)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdvanced.Size = New System.Drawing.Size(464, 246)
        Me.tabAdvanced.TabIndex = 3
        Me.tabAdvanced.Text = "Advanced"
        Me.tabAdvanced.UseVisualStyleBackColor = True
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.Controls.Add(Me.barRefreshUpgrade)
        Me.pnlAdvanced.Controls.Add(Me.Label13)
        Me.pnlAdvanced.Controls.Add(Me.barRefreshFortran)
        Me.pnlAdvanced.Controls.Add(Me.Label10)
        Me.pnlAdvanced.Controls.Add(Me.btnRefreshUpgrade)
        Me.pnlAdvanced.Controls.Add(Me.btnRefreshFortran)
        Me.pnlAdvanced.Controls.Add(Me.txtMessageLogLocation)
        Me.pnlAdvanced.Controls.Add(Me.btnMessageLogLocation)
        Me.pnlAdvanced.Controls.Add(Me.Label9)
        Me.pnlAdvanced.Controls.Add(Me.Label8)
        Me.pnlAdvanced.Controls.Add(Me.Label7)
        Me.pnlAdvanced.Controls.Add(Me.chkIsFirstRun)
        Me.pnlAdvanced.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAdvanced.Location = New System.Drawing.Point(3, 3)
        Me.pnlAdvanced.Name = "pnlAdvanced"
        Me.pnlAdvanced.Size = New System.Drawing.Size(458, 240)
        Me.pnlAdvanced.TabIndex = 0
        Me.pnlAdvanced.Tag = "Advanced"
        '
        'barRefreshUpgrade
        '
        Me.barRefreshUpgrade.Location = New System.Drawing.Point(5, 176)
        Me.barRefreshUpgrade.Name = "barRefreshUpgrade"
        Me.barRefreshUpgrade.Size = New System.Drawing.Size(116, 13)
        Me.barRefreshUpgrade.TabIndex = 8
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(128, 148)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(307, 52)
        Me.Label13.TabIndex = 44
        Me.Label13.Text = "Refreshes changes to the user's CAP88PC folders made during " & Global.Microsoft.VisualBasic.ChrW(10) & "the last upgrade. Chan" & _
            "ges could include new/modified sample " & Global.Microsoft.VisualBasic.ChrW(10) & "datasets and new default pop/wnd files.This al" & _
            "so refreshes the " & Global.Microsoft.VisualBasic.ChrW(10) & "FORTRAN files."
        '
        'barRefreshFortran
        '
        Me.barRefreshFortran.Location = New System.Drawing.Point(5, 132)
        Me.barRefreshFortran.Name = "barRefreshFortran"
        Me.barRefreshFortran.Size = New System.Drawing.Size(116, 10)
        Me.barRefreshFortran.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(128, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(264, 26)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "Copies the FORTRAN files to the user's Fortran folder, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "overwriting the existin" & _
            "g files."
        '
        'btnRefreshUpgrade
        '
        Me.btnRefreshUpgrade.Location = New System.Drawing.Point(5, 150)
        Me.btnRefreshUpgrade.Name = "btnRefreshUpgrade"
        Me.btnRefreshUpgrade.Size = New System.Drawing.Size(116, 23)
        Me.btnRefreshUpgrade.TabIndex = 42
        Me.btnRefreshUpgrade.TabStop = False
        Me.btnRefreshUpgrade.Text = "Refresh Upgrade"
        Me.btnRefreshUpgrade.UseVisualStyleBackColor = True
        '
        'btnRefreshFortran
        '
        Me.btnRefreshFortran.Location = New System.Drawing.Point(5, 107)
        Me.btnRefreshFortran.Name = "btnRefreshFortran"
        Me.btnRefreshFortran.Size = New System.Drawing.Size(116, 23)
        Me.btnRefreshFortran.TabIndex = 41
        Me.btnRefreshFortran.TabStop = False
        Me.btnRefreshFortran.Text = "Refresh FORTRAN"
        Me.btnRefreshFortran.UseVisualStyleBackColor = True
        '
        'txtMessageLogLocation
        '
        Me.txtMessageLogLocation.Location = New System.Drawing.Point(80, 23)
        Me.txtMessageLogLocation.Name = "txtMessageLogLocation"
        Me.txtMessageLogLocation.ReadOnly = True
        Me.txtMessageLogLocation.Size = New System.Drawing.Size(341, 20)
        Me.txtMessageLogLocation.TabIndex = 39
        '
        'btnMessageLogLocation
        '
        Me.btnMessageLogLocation.Location = New System.Drawing.Point(427, 20)
        Me.btnMessageLogLocation.Name = "btnMessageLogLocation"
        Me.btnMessageLogLocation.Size = New System.Drawing.Size(25, 23)
        Me.btnMessageLogLocation.TabIndex = 40
        Me.btnMessageLogLocation.Text = "..."
        Me.btnMessageLogLocation.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 13)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "Message Log"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(2, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 13)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Advanced"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(128, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(306, 39)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Check this box if you want to re-run the version 3 to 4 migration " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "using Migrate Files.  " & _
            "The migration will be run the next time you " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "open the Migration Utility, or you can close/reo" & _
            "pen Cap88. "
        '
        'chkIsFirstRun
        '
        Me.chkIsFirstRun.AutoSize = True
        Me.chkIsFirstRun.Location = New System.Drawing.Point(5, 55)
        Me.chkIsFirstRun.Name = "chkIsFirstRun"
        Me.chkIsFirstRun.Size = New System.Drawing.Size(79, 17)
        Me.chkIsFirstRun.TabIndex = 2
        Me.chkIsFirstRun.Text = "Is First Run"
        Me.chkIsFirstRun.UseVisualStyleBackColor = True
        '
        'dlgSelectFolder
        '
        '
        'errorsOptions
        '
        Me.errorsOptions.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorsOptions.ContainerControl = Me
        '
        'pnlOptions
        '
        Me.pnlOptions.Location = New System.Drawing.Point(191, 12)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.Size = New System.Drawing.Size(472, 272)
        Me.pnlOptions.TabIndex = 6
        '
        'Options
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(675, 606)
        Me.Controls.Add(Me.pnlOptions)
        Me.Controls.Add(Me.tabOptions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.treeOptions)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.Text = "Options"
        Me.tabOptions.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.pnlGeneral.ResumeLayout(False)
        Me.pnlGeneral.PerformLayout()
        Me.tabPopWindFiles.ResumeLayout(False)
        Me.pnlPopWindFiles.ResumeLayout(False)
        Me.pnlPopWindFiles.PerformLayout()
        Me.tabAdvanced.ResumeLayout(False)
        Me.pnlAdvanced.ResumeLayout(False)
        Me.pnlAdvanced.PerformLayout()
        CType(Me.errorsOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents treeOptions As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tabOptions As System.Windows.Forms.TabControl
    Friend WithEvents tabPopWindFiles As System.Windows.Forms.TabPage
    Friend WithEvents dlgSelectFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents errorsOptions As System.Windows.Forms.ErrorProvider
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents pnlGeneral As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkPopFilesSourceIncludeSubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents txtPopFilesSource As System.Windows.Forms.TextBox
    Friend WithEvents btnPopFilesSource As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlPopWindFiles As System.Windows.Forms.Panel
    Friend WithEvents pnlOptions As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnFortranFiles As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFortranFiles As System.Windows.Forms.TextBox
    Friend WithEvents chkWindFilesSourceIncludeSubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents txtWindFilesSource As System.Windows.Forms.TextBox
    Friend WithEvents btnWindFilesSource As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tabAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents pnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkIsFirstRun As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMessageLogLocation As System.Windows.Forms.TextBox
    Friend WithEvents btnMessageLogLocation As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnDatasetFilesSource As System.Windows.Forms.Button
    Friend WithEvents txtDatasetFilesSource As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnRefreshUpgrade As System.Windows.Forms.Button
    Friend WithEvents btnRefreshFortran As System.Windows.Forms.Button
    Friend WithEvents barRefreshUpgrade As System.Windows.Forms.ProgressBar
    Friend WithEvents barRefreshFortran As System.Windows.Forms.ProgressBar
End Class
