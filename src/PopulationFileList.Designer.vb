<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PopulationFileList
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
        Me.grdPopFileList = New System.Windows.Forms.DataGridView
        Me.PopName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PopLocation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.City = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.State = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Latitude = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Longitude = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Census = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FileNameOnly = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FileName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnRefresh = New System.Windows.Forms.Button
        CType(Me.grdPopFileList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdPopFileList
        '
        Me.grdPopFileList.AllowUserToAddRows = False
        Me.grdPopFileList.AllowUserToDeleteRows = False
        Me.grdPopFileList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPopFileList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPopFileList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PopName, Me.PopLocation, Me.City, Me.State, Me.Latitude, Me.Longitude, Me.Census, Me.FileNameOnly, Me.FileName})
        Me.grdPopFileList.Location = New System.Drawing.Point(12, 79)
        Me.grdPopFileList.Name = "grdPopFileList"
        Me.grdPopFileList.Size = New System.Drawing.Size(671, 406)
        Me.grdPopFileList.TabIndex = 0
        '
        'PopName
        '
        Me.PopName.DataPropertyName = "Name"
        Me.PopName.HeaderText = "Name"
        Me.PopName.Name = "PopName"
        '
        'PopLocation
        '
        Me.PopLocation.DataPropertyName = "Location"
        Me.PopLocation.HeaderText = "Location"
        Me.PopLocation.Name = "PopLocation"
        '
        'City
        '
        Me.City.DataPropertyName = "City"
        Me.City.HeaderText = "City"
        Me.City.Name = "City"
        '
        'State
        '
        Me.State.DataPropertyName = "State"
        Me.State.HeaderText = "State"
        Me.State.Name = "State"
        '
        'Latitude
        '
        Me.Latitude.DataPropertyName = "Latitude"
        Me.Latitude.HeaderText = "Latitude"
        Me.Latitude.Name = "Latitude"
        '
        'Longitude
        '
        Me.Longitude.DataPropertyName = "Longitude"
        Me.Longitude.HeaderText = "Longitude"
        Me.Longitude.Name = "Longitude"
        '
        'Census
        '
        Me.Census.DataPropertyName = "Census"
        Me.Census.HeaderText = "Census"
        Me.Census.Name = "Census"
        '
        'FileNameOnly
        '
        Me.FileNameOnly.DataPropertyName = "FileNameOnly"
        Me.FileNameOnly.HeaderText = "File"
        Me.FileNameOnly.Name = "FileNameOnly"
        '
        'FileName
        '
        Me.FileName.DataPropertyName = "FileName"
        Me.FileName.HeaderText = "FileName"
        Me.FileName.Name = "FileName"
        Me.FileName.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Click column header to sort."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(156, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Double-click row to open file in editor."
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(15, 50)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'PopulationFileList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(695, 497)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdPopFileList)
        Me.Name = "PopulationFileList"
        Me.Text = "Population File List"
        CType(Me.grdPopFileList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdPopFileList As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PopName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PopLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents City As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents State As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Latitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Longitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Census As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FileNameOnly As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FileName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
End Class
