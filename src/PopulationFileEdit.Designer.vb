<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PopulationFileEdit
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabPopulationFile = New System.Windows.Forms.TabControl()
        Me.Location = New System.Windows.Forms.TabPage()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.cboCensus = New System.Windows.Forms.ComboBox()
        Me.txtLongitude = New System.Windows.Forms.TextBox()
        Me.txtLatitude = New System.Windows.Forms.TextBox()
        Me.cboState = New System.Windows.Forms.ComboBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Distances = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblNrads = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.grdPopulationDistances = New System.Windows.Forms.DataGridView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.grdPopulationMidpoints = New System.Windows.Forms.DataGridView()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DirectionValues = New System.Windows.Forms.TabPage()
        Me.grdDirectionValues = New System.Windows.Forms.DataGridView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.txtFormErrors = New System.Windows.Forms.RichTextBox()
        Me.txtFormChanges = New System.Windows.Forms.RichTextBox()
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tabPopulationFile.SuspendLayout()
        Me.Location.SuspendLayout()
        Me.Distances.SuspendLayout()
        CType(Me.grdPopulationDistances, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPopulationMidpoints, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DirectionValues.SuspendLayout()
        CType(Me.grdDirectionValues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabPopulationFile
        '
        Me.tabPopulationFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tabPopulationFile.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabPopulationFile.Controls.Add(Me.Location)
        Me.tabPopulationFile.Controls.Add(Me.Distances)
        Me.tabPopulationFile.Controls.Add(Me.DirectionValues)
        Me.tabPopulationFile.Location = New System.Drawing.Point(12, 12)
        Me.tabPopulationFile.Name = "tabPopulationFile"
        Me.tabPopulationFile.SelectedIndex = 0
        Me.tabPopulationFile.Size = New System.Drawing.Size(666, 337)
        Me.tabPopulationFile.TabIndex = 0
        '
        'Location
        '
        Me.Location.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Location.Controls.Add(Me.txtLocation)
        Me.Location.Controls.Add(Me.Label14)
        Me.Location.Controls.Add(Me.txtComments)
        Me.Location.Controls.Add(Me.cboCensus)
        Me.Location.Controls.Add(Me.txtLongitude)
        Me.Location.Controls.Add(Me.txtLatitude)
        Me.Location.Controls.Add(Me.cboState)
        Me.Location.Controls.Add(Me.txtCity)
        Me.Location.Controls.Add(Me.txtName)
        Me.Location.Controls.Add(Me.Label7)
        Me.Location.Controls.Add(Me.Label6)
        Me.Location.Controls.Add(Me.Label5)
        Me.Location.Controls.Add(Me.Label4)
        Me.Location.Controls.Add(Me.Label3)
        Me.Location.Controls.Add(Me.Label2)
        Me.Location.Controls.Add(Me.Label1)
        Me.Location.Location = New System.Drawing.Point(4, 25)
        Me.Location.Name = "Location"
        Me.Location.Padding = New System.Windows.Forms.Padding(3)
        Me.Location.Size = New System.Drawing.Size(658, 308)
        Me.Location.TabIndex = 0
        Me.Location.Text = "Location"
        Me.Location.UseVisualStyleBackColor = True
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(86, 38)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(271, 20)
        Me.txtLocation.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 41)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Location"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(86, 196)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(271, 73)
        Me.txtComments.TabIndex = 7
        '
        'cboCensus
        '
        Me.cboCensus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCensus.FormattingEnabled = True
        Me.cboCensus.Location = New System.Drawing.Point(86, 169)
        Me.cboCensus.Name = "cboCensus"
        Me.cboCensus.Size = New System.Drawing.Size(121, 21)
        Me.cboCensus.TabIndex = 6
        '
        'txtLongitude
        '
        Me.txtLongitude.Location = New System.Drawing.Point(86, 143)
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.Size = New System.Drawing.Size(121, 20)
        Me.txtLongitude.TabIndex = 5
        Me.txtLongitude.Tag = "numeric"
        '
        'txtLatitude
        '
        Me.txtLatitude.Location = New System.Drawing.Point(86, 117)
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.Size = New System.Drawing.Size(121, 20)
        Me.txtLatitude.TabIndex = 4
        Me.txtLatitude.Tag = "numeric"
        '
        'cboState
        '
        Me.cboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboState.FormattingEnabled = True
        Me.cboState.Location = New System.Drawing.Point(86, 90)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(121, 21)
        Me.cboState.TabIndex = 3
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(86, 64)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(202, 20)
        Me.txtCity.TabIndex = 2
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(86, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(202, 20)
        Me.txtName.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 199)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Comments"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 172)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Census"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Longitude"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Latitude"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "State"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "City"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'Distances
        '
        Me.Distances.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Distances.Controls.Add(Me.Label15)
        Me.Distances.Controls.Add(Me.lblNrads)
        Me.Distances.Controls.Add(Me.Label49)
        Me.Distances.Controls.Add(Me.Label8)
        Me.Distances.Controls.Add(Me.Label9)
        Me.Distances.Controls.Add(Me.Label10)
        Me.Distances.Controls.Add(Me.Label11)
        Me.Distances.Controls.Add(Me.grdPopulationDistances)
        Me.Distances.Controls.Add(Me.Label12)
        Me.Distances.Controls.Add(Me.Label45)
        Me.Distances.Controls.Add(Me.Label33)
        Me.Distances.Controls.Add(Me.Label32)
        Me.Distances.Controls.Add(Me.Label31)
        Me.Distances.Controls.Add(Me.grdPopulationMidpoints)
        Me.Distances.Controls.Add(Me.Label13)
        Me.Distances.Location = New System.Drawing.Point(4, 25)
        Me.Distances.Name = "Distances"
        Me.Distances.Padding = New System.Windows.Forms.Padding(3)
        Me.Distances.Size = New System.Drawing.Size(658, 308)
        Me.Distances.TabIndex = 1
        Me.Distances.Text = "Distances"
        Me.Distances.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkRed
        Me.Label15.Location = New System.Drawing.Point(124, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(426, 13)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Only distances greater than 0 are saved. Be careful not to skip distances!"
        '
        'lblNrads
        '
        Me.lblNrads.AutoSize = True
        Me.lblNrads.Location = New System.Drawing.Point(64, 9)
        Me.lblNrads.Name = "lblNrads"
        Me.lblNrads.Size = New System.Drawing.Size(33, 13)
        Me.lblNrads.TabIndex = 32
        Me.lblNrads.Text = "nrads"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(9, 9)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(54, 13)
        Me.Label49.TabIndex = 31
        Me.Label49.Text = "Distances"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 127)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "16-20"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "11-15"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 82)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 13)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "6-10"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 60)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 13)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "1 - 5"
        '
        'grdPopulationDistances
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPopulationDistances.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdPopulationDistances.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPopulationDistances.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdPopulationDistances.Location = New System.Drawing.Point(48, 54)
        Me.grdPopulationDistances.Name = "grdPopulationDistances"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPopulationDistances.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdPopulationDistances.Size = New System.Drawing.Size(401, 86)
        Me.grdPopulationDistances.TabIndex = 25
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Distances"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(10, 276)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(34, 13)
        Me.Label45.TabIndex = 24
        Me.Label45.Text = "16-20"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 253)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(34, 13)
        Me.Label33.TabIndex = 23
        Me.Label33.Text = "11-15"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 231)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(28, 13)
        Me.Label32.TabIndex = 22
        Me.Label32.Text = "6-10"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(10, 209)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(28, 13)
        Me.Label31.TabIndex = 21
        Me.Label31.Text = "1 - 5"
        '
        'grdPopulationMidpoints
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPopulationMidpoints.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdPopulationMidpoints.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPopulationMidpoints.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdPopulationMidpoints.Location = New System.Drawing.Point(48, 203)
        Me.grdPopulationMidpoints.Name = "grdPopulationMidpoints"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPopulationMidpoints.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdPopulationMidpoints.Size = New System.Drawing.Size(401, 86)
        Me.grdPopulationMidpoints.TabIndex = 19
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 187)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(210, 13)
        Me.Label13.TabIndex = 20
        Me.Label13.Text = "Midpoints (read only, function of Distances)"
        '
        'DirectionValues
        '
        Me.DirectionValues.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DirectionValues.Controls.Add(Me.grdDirectionValues)
        Me.DirectionValues.Location = New System.Drawing.Point(4, 25)
        Me.DirectionValues.Name = "DirectionValues"
        Me.DirectionValues.Size = New System.Drawing.Size(658, 308)
        Me.DirectionValues.TabIndex = 2
        Me.DirectionValues.Text = "Direction Values"
        Me.DirectionValues.UseVisualStyleBackColor = True
        '
        'grdDirectionValues
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDirectionValues.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdDirectionValues.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDirectionValues.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdDirectionValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDirectionValues.Location = New System.Drawing.Point(0, 0)
        Me.grdDirectionValues.Name = "grdDirectionValues"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDirectionValues.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdDirectionValues.Size = New System.Drawing.Size(656, 306)
        Me.grdDirectionValues.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(16, 355)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtFormErrors)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtFormChanges)
        Me.SplitContainer1.Size = New System.Drawing.Size(662, 119)
        Me.SplitContainer1.SplitterDistance = 254
        Me.SplitContainer1.TabIndex = 6
        '
        'txtFormErrors
        '
        Me.txtFormErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFormErrors.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormErrors.Location = New System.Drawing.Point(0, 0)
        Me.txtFormErrors.Name = "txtFormErrors"
        Me.txtFormErrors.Size = New System.Drawing.Size(254, 119)
        Me.txtFormErrors.TabIndex = 4
        Me.txtFormErrors.Text = ""
        Me.txtFormErrors.WordWrap = False
        '
        'txtFormChanges
        '
        Me.txtFormChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFormChanges.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormChanges.Location = New System.Drawing.Point(0, 0)
        Me.txtFormChanges.Name = "txtFormChanges"
        Me.txtFormChanges.Size = New System.Drawing.Size(404, 119)
        Me.txtFormChanges.TabIndex = 5
        Me.txtFormChanges.Text = ""
        Me.txtFormChanges.WordWrap = False
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
        '
        'PopulationFileEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(695, 497)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.tabPopulationFile)
        Me.Name = "PopulationFileEdit"
        Me.Text = "Population File"
        Me.tabPopulationFile.ResumeLayout(False)
        Me.Location.ResumeLayout(False)
        Me.Location.PerformLayout()
        Me.Distances.ResumeLayout(False)
        Me.Distances.PerformLayout()
        CType(Me.grdPopulationDistances, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPopulationMidpoints, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DirectionValues.ResumeLayout(False)
        CType(Me.grdDirectionValues, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabPopulationFile As System.Windows.Forms.TabControl
    Friend WithEvents Location As System.Windows.Forms.TabPage
    Friend WithEvents Distances As System.Windows.Forms.TabPage
    Friend WithEvents DirectionValues As System.Windows.Forms.TabPage
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents cboCensus As System.Windows.Forms.ComboBox
    Friend WithEvents txtLongitude As System.Windows.Forms.TextBox
    Friend WithEvents txtLatitude As System.Windows.Forms.TextBox
    Friend WithEvents cboState As System.Windows.Forms.ComboBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents grdPopulationDistances As System.Windows.Forms.DataGridView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents grdPopulationMidpoints As System.Windows.Forms.DataGridView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents grdDirectionValues As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtFormErrors As System.Windows.Forms.RichTextBox
    Friend WithEvents txtFormChanges As System.Windows.Forms.RichTextBox
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblNrads As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
