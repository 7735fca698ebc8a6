<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MigrationUtility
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
        Me.btnRun = New System.Windows.Forms.Button()
        Me.txtOutput = New System.Windows.Forms.RichTextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnV3Source = New System.Windows.Forms.Button()
        Me.txtV3Source = New System.Windows.Forms.TextBox()
        Me.chkCopyDefaultFiles = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(12, 96)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(40, 23)
        Me.btnRun.TabIndex = 3
        Me.btnRun.Text = "Run"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'txtOutput
        '
        Me.txtOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtOutput.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutput.Location = New System.Drawing.Point(12, 125)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.Size = New System.Drawing.Size(527, 208)
        Me.txtOutput.TabIndex = 4
        Me.txtOutput.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "v3 datasets"
        '
        'btnV3Source
        '
        Me.btnV3Source.Location = New System.Drawing.Point(513, 68)
        Me.btnV3Source.Name = "btnV3Source"
        Me.btnV3Source.Size = New System.Drawing.Size(26, 23)
        Me.btnV3Source.TabIndex = 2
        Me.btnV3Source.TabStop = False
        Me.btnV3Source.Text = "..."
        Me.btnV3Source.UseVisualStyleBackColor = True
        '
        'txtV3Source
        '
        Me.txtV3Source.Location = New System.Drawing.Point(82, 70)
        Me.txtV3Source.Name = "txtV3Source"
        Me.txtV3Source.Size = New System.Drawing.Size(425, 20)
        Me.txtV3Source.TabIndex = 1
        '
        'chkCopyDefaultFiles
        '
        Me.chkCopyDefaultFiles.AutoSize = True
        Me.chkCopyDefaultFiles.Checked = True
        Me.chkCopyDefaultFiles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCopyDefaultFiles.Location = New System.Drawing.Point(12, 45)
        Me.chkCopyDefaultFiles.Name = "chkCopyDefaultFiles"
        Me.chkCopyDefaultFiles.Size = New System.Drawing.Size(370, 17)
        Me.chkCopyDefaultFiles.TabIndex = 0
        Me.chkCopyDefaultFiles.Text = "Copy the version 4.1 default datasets, population, wind and Fortran files"
        Me.chkCopyDefaultFiles.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(500, 26)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Copies the version 4.1 default files into the folders set in Tools > Options and/or" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "conver" & _
    "ts the version 3 datasets of the folder below into the datasets folder.  Choose, and Run."
        '
        'MigrationUtility
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 345)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkCopyDefaultFiles)
        Me.Controls.Add(Me.btnV3Source)
        Me.Controls.Add(Me.txtV3Source)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtOutput)
        Me.Controls.Add(Me.btnRun)
        Me.Name = "MigrationUtility"
        Me.Text = "Migrate Files"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents txtOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnV3Source As System.Windows.Forms.Button
    Friend WithEvents txtV3Source As System.Windows.Forms.TextBox
    Friend WithEvents chkCopyDefaultFiles As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
