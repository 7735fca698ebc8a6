Partial Class DatasetEdit
    Inherits System.Windows.Forms.Form

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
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
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabDataset = New System.Windows.Forms.TabControl()
        Me.DatasetInfo = New System.Windows.Forms.TabPage()
        Me.pnlVersion = New System.Windows.Forms.Panel()
        Me.txtVersion = New System.Windows.Forms.TextBox()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblLastRunOn = New System.Windows.Forms.Label()
        Me.lblLastChangedOn = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Facility = New System.Windows.Forms.TabPage()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFacilityComment1 = New System.Windows.Forms.TextBox()
        Me.txtFacilityComment2 = New System.Windows.Forms.TextBox()
        Me.txtFacilitySourceCategory = New System.Windows.Forms.TextBox()
        Me.cboFacilityEmissionYear = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFacilityZip = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFacilityCity = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFacilityAddress2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFacilityAddress1 = New System.Windows.Forms.TextBox()
        Me.txtFacilityName = New System.Windows.Forms.TextBox()
        Me.Population = New System.Windows.Forms.TabPage()
        Me.nudBuildUpTime = New System.Windows.Forms.NumericUpDown()
        Me.lblNrads = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.cboPopulationAge = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.pnlPopulationFile = New System.Windows.Forms.Panel()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtPopFilePath = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboPopulationFileName = New System.Windows.Forms.ComboBox()
        Me.grdPopulationMidpoints = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboMaxExposedMidpoint = New System.Windows.Forms.ComboBox()
        Me.cboMaxExposedDirection = New System.Windows.Forms.ComboBox()
        Me.chkAutoDetermineMaxExposed = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkCreateDoseAndRiskFactors = New System.Windows.Forms.CheckBox()
        Me.chkCreateConcentrationTable = New System.Windows.Forms.CheckBox()
        Me.chkCreateChiQTable = New System.Windows.Forms.CheckBox()
        Me.chkCreateOrganDoseSummaries = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboRunType = New System.Windows.Forms.ComboBox()
        Me.Meteorological = New System.Windows.Forms.TabPage()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtWindFilePath = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.cboWindFileName = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtAnnualAmbientTemperature = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtAbsoluteHumidity = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtLidHeight = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtAnnualPrecipitation = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Source = New System.Windows.Forms.TabPage()
        Me.lblPlumeTypeCaption = New System.Windows.Forms.Label()
        Me.grdPlumes = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdSources = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cboSourceCount = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cboPlumeType = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cboSourceType = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Agricultural = New System.Windows.Forms.TabPage()
        Me.cboAgricultureState = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtMilkCattleDensity = New System.Windows.Forms.TextBox()
        Me.txtVegetableCultivatedLandFraction = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtBeefCattleDensity = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblFoodSourceMeat = New System.Windows.Forms.Label()
        Me.txtFoodSourceMeatFractionAssessmentArea = New System.Windows.Forms.TextBox()
        Me.txtFoodSourceMeatFractionImported = New System.Windows.Forms.TextBox()
        Me.txtFoodSourceMeatFractionHomeProduced = New System.Windows.Forms.TextBox()
        Me.lblFoodSourceMilk = New System.Windows.Forms.Label()
        Me.txtFoodSourceMilkFractionAssessmentArea = New System.Windows.Forms.TextBox()
        Me.txtFoodSourceMilkFractionImported = New System.Windows.Forms.TextBox()
        Me.txtFoodSourceMilkFractionHomeProduced = New System.Windows.Forms.TextBox()
        Me.lblFoodSourceVegetable = New System.Windows.Forms.Label()
        Me.txtFoodSourceVegetableFractionAssessmentArea = New System.Windows.Forms.TextBox()
        Me.txtFoodSourceVegetableFractionImported = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtFoodSourceVegetableFractionHomeProduced = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cboFoodSourceType = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Nuclides = New System.Windows.Forms.TabPage()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.btnDeleteRR0 = New System.Windows.Forms.Button()
        Me.lblDecayChainCount = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.chkIsRadonOnly = New System.Windows.Forms.CheckBox()
        Me.txtDecayStep = New System.Windows.Forms.TextBox()
        Me.lblNuclideCount = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.grdNuclides = New System.Windows.Forms.DataGridView()
        Me.ChainId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NuclideName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChemicalForm = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Fms = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.NuclideSize = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.RR1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RR2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RR3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RR4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RR5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RR6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cboChainLength = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.btnAddNuclide = New System.Windows.Forms.Button()
        Me.cboNuclides = New System.Windows.Forms.ComboBox()
        Me.btnRemoveNuclide = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Reports = New System.Windows.Forms.TabPage()
        Me.grpGenerateAndView = New System.Windows.Forms.GroupBox()
        Me.txtReportDirections = New System.Windows.Forms.TextBox()
        Me.btnViewReports = New System.Windows.Forms.Button()
        Me.btnGenerateReports = New System.Windows.Forms.Button()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlPrintSelections = New System.Windows.Forms.Panel()
        Me.chkPrintChiQ = New System.Windows.Forms.CheckBox()
        Me.chkPrintConcentration = New System.Windows.Forms.CheckBox()
        Me.chkPrintDRFactors = New System.Windows.Forms.CheckBox()
        Me.btnPrintReports = New System.Windows.Forms.Button()
        Me.chkPrintDRSummaries = New System.Windows.Forms.CheckBox()
        Me.chkPrintWeather = New System.Windows.Forms.CheckBox()
        Me.chkPrintGeneral = New System.Windows.Forms.CheckBox()
        Me.chkPrintSynopsis = New System.Windows.Forms.CheckBox()
        Me.radPrintSelected = New System.Windows.Forms.RadioButton()
        Me.radPrintCurrent = New System.Windows.Forms.RadioButton()
        Me.tabReports = New System.Windows.Forms.TabControl()
        Me.syn = New System.Windows.Forms.TabPage()
        Me.txtReportSynopsis = New System.Windows.Forms.RichTextBox()
        Me.gen = New System.Windows.Forms.TabPage()
        Me.txtReportGeneral = New System.Windows.Forms.RichTextBox()
        Me.wea = New System.Windows.Forms.TabPage()
        Me.txtReportWeather = New System.Windows.Forms.RichTextBox()
        Me.sum = New System.Windows.Forms.TabPage()
        Me.txtReportDRSummaries = New System.Windows.Forms.RichTextBox()
        Me.fac = New System.Windows.Forms.TabPage()
        Me.txtReportDRFactors = New System.Windows.Forms.RichTextBox()
        Me.con = New System.Windows.Forms.TabPage()
        Me.txtReportConcentration = New System.Windows.Forms.RichTextBox()
        Me.chi = New System.Windows.Forms.TabPage()
        Me.txtReportChiQ = New System.Windows.Forms.RichTextBox()
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txtFormErrors = New System.Windows.Forms.RichTextBox()
        Me.dlgOpenWindFile = New System.Windows.Forms.OpenFileDialog()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.txtFormChanges = New System.Windows.Forms.RichTextBox()
        Me.reportPrintDialog = New System.Windows.Forms.PrintDialog()
        Me.reportPrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.tabDataset.SuspendLayout()
        Me.DatasetInfo.SuspendLayout()
        Me.pnlVersion.SuspendLayout()
        Me.Facility.SuspendLayout()
        Me.Population.SuspendLayout()
        CType(Me.nudBuildUpTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPopulationFile.SuspendLayout()
        CType(Me.grdPopulationMidpoints, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Meteorological.SuspendLayout()
        Me.Source.SuspendLayout()
        CType(Me.grdPlumes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSources, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Agricultural.SuspendLayout()
        Me.Nuclides.SuspendLayout()
        CType(Me.grdNuclides, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Reports.SuspendLayout()
        Me.grpGenerateAndView.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlPrintSelections.SuspendLayout()
        Me.tabReports.SuspendLayout()
        Me.syn.SuspendLayout()
        Me.gen.SuspendLayout()
        Me.wea.SuspendLayout()
        Me.sum.SuspendLayout()
        Me.fac.SuspendLayout()
        Me.con.SuspendLayout()
        Me.chi.SuspendLayout()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabDataset
        '
        Me.tabDataset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tabDataset.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabDataset.Controls.Add(Me.DatasetInfo)
        Me.tabDataset.Controls.Add(Me.Facility)
        Me.tabDataset.Controls.Add(Me.Population)
        Me.tabDataset.Controls.Add(Me.Meteorological)
        Me.tabDataset.Controls.Add(Me.Source)
        Me.tabDataset.Controls.Add(Me.Agricultural)
        Me.tabDataset.Controls.Add(Me.Nuclides)
        Me.tabDataset.Controls.Add(Me.Reports)
        Me.tabDataset.Location = New System.Drawing.Point(12, 12)
        Me.tabDataset.Name = "tabDataset"
        Me.tabDataset.SelectedIndex = 0
        Me.tabDataset.Size = New System.Drawing.Size(670, 360)
        Me.tabDataset.TabIndex = 1
        '
        'DatasetInfo
        '
        Me.DatasetInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatasetInfo.Controls.Add(Me.pnlVersion)
        Me.DatasetInfo.Controls.Add(Me.lblLastRunOn)
        Me.DatasetInfo.Controls.Add(Me.lblLastChangedOn)
        Me.DatasetInfo.Controls.Add(Me.Label48)
        Me.DatasetInfo.Controls.Add(Me.Label47)
        Me.DatasetInfo.Location = New System.Drawing.Point(4, 25)
        Me.DatasetInfo.Name = "DatasetInfo"
        Me.DatasetInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.DatasetInfo.Size = New System.Drawing.Size(662, 331)
        Me.DatasetInfo.TabIndex = 6
        Me.DatasetInfo.Text = "Dataset"
        Me.DatasetInfo.UseVisualStyleBackColor = True
        '
        'pnlVersion
        '
        Me.pnlVersion.Controls.Add(Me.txtVersion)
        Me.pnlVersion.Controls.Add(Me.lblVersion)
        Me.pnlVersion.Location = New System.Drawing.Point(6, 4)
        Me.pnlVersion.Name = "pnlVersion"
        Me.pnlVersion.Size = New System.Drawing.Size(147, 33)
        Me.pnlVersion.TabIndex = 20
        '
        'txtVersion
        '
        Me.txtVersion.Location = New System.Drawing.Point(99, 6)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.Size = New System.Drawing.Size(43, 20)
        Me.txtVersion.TabIndex = 1
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(4, 9)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(82, 13)
        Me.lblVersion.TabIndex = 0
        Me.lblVersion.Text = "Dataset Version"
        '
        'lblLastRunOn
        '
        Me.lblLastRunOn.AutoSize = True
        Me.lblLastRunOn.Location = New System.Drawing.Point(132, 63)
        Me.lblLastRunOn.Name = "lblLastRunOn"
        Me.lblLastRunOn.Size = New System.Drawing.Size(41, 13)
        Me.lblLastRunOn.TabIndex = 7
        Me.lblLastRunOn.Text = "Not set"
        '
        'lblLastChangedOn
        '
        Me.lblLastChangedOn.AutoSize = True
        Me.lblLastChangedOn.Location = New System.Drawing.Point(132, 40)
        Me.lblLastChangedOn.Name = "lblLastChangedOn"
        Me.lblLastChangedOn.Size = New System.Drawing.Size(41, 13)
        Me.lblLastChangedOn.TabIndex = 6
        Me.lblLastChangedOn.Text = "Not set"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 63)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(120, 13)
        Me.Label48.TabIndex = 5
        Me.Label48.Text = "Reports Last Generated"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 40)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(106, 13)
        Me.Label47.TabIndex = 4
        Me.Label47.Text = "Changes Last Saved"
        '
        'Facility
        '
        Me.Facility.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Facility.Controls.Add(Me.Label53)
        Me.Facility.Controls.Add(Me.Label8)
        Me.Facility.Controls.Add(Me.txtFacilityComment1)
        Me.Facility.Controls.Add(Me.txtFacilityComment2)
        Me.Facility.Controls.Add(Me.txtFacilitySourceCategory)
        Me.Facility.Controls.Add(Me.cboFacilityEmissionYear)
        Me.Facility.Controls.Add(Me.Label7)
        Me.Facility.Controls.Add(Me.Label6)
        Me.Facility.Controls.Add(Me.txtFacilityZip)
        Me.Facility.Controls.Add(Me.Label4)
        Me.Facility.Controls.Add(Me.txtFacilityCity)
        Me.Facility.Controls.Add(Me.Label3)
        Me.Facility.Controls.Add(Me.txtFacilityAddress2)
        Me.Facility.Controls.Add(Me.Label2)
        Me.Facility.Controls.Add(Me.Label1)
        Me.Facility.Controls.Add(Me.txtFacilityAddress1)
        Me.Facility.Controls.Add(Me.txtFacilityName)
        Me.Facility.Location = New System.Drawing.Point(4, 25)
        Me.Facility.Name = "Facility"
        Me.Facility.Padding = New System.Windows.Forms.Padding(3)
        Me.Facility.Size = New System.Drawing.Size(662, 331)
        Me.Facility.TabIndex = 0
        Me.Facility.Text = "Facility"
        Me.Facility.UseVisualStyleBackColor = True
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(152, 123)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(213, 13)
        Me.Label53.TabIndex = 18
        Me.Label53.Text = "(Note: State is found on the Agricultural tab)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Comments"
        '
        'txtFacilityComment1
        '
        Me.txtFacilityComment1.Location = New System.Drawing.Point(77, 149)
        Me.txtFacilityComment1.Name = "txtFacilityComment1"
        Me.txtFacilityComment1.Size = New System.Drawing.Size(357, 20)
        Me.txtFacilityComment1.TabIndex = 6
        Me.txtFacilityComment1.Tag = ""
        '
        'txtFacilityComment2
        '
        Me.txtFacilityComment2.Location = New System.Drawing.Point(77, 175)
        Me.txtFacilityComment2.Name = "txtFacilityComment2"
        Me.txtFacilityComment2.Size = New System.Drawing.Size(357, 20)
        Me.txtFacilityComment2.TabIndex = 7
        Me.txtFacilityComment2.Tag = ""
        '
        'txtFacilitySourceCategory
        '
        Me.txtFacilitySourceCategory.Location = New System.Drawing.Point(451, 42)
        Me.txtFacilitySourceCategory.Name = "txtFacilitySourceCategory"
        Me.txtFacilitySourceCategory.Size = New System.Drawing.Size(126, 20)
        Me.txtFacilitySourceCategory.TabIndex = 9
        Me.txtFacilitySourceCategory.Tag = ""
        '
        'cboFacilityEmissionYear
        '
        Me.cboFacilityEmissionYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFacilityEmissionYear.FormattingEnabled = True
        Me.cboFacilityEmissionYear.Location = New System.Drawing.Point(451, 17)
        Me.cboFacilityEmissionYear.Name = "cboFacilityEmissionYear"
        Me.cboFacilityEmissionYear.Size = New System.Drawing.Size(75, 21)
        Me.cboFacilityEmissionYear.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(348, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Source Category"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(348, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Emission Year"
        '
        'txtFacilityZip
        '
        Me.txtFacilityZip.Location = New System.Drawing.Point(77, 120)
        Me.txtFacilityZip.Name = "txtFacilityZip"
        Me.txtFacilityZip.Size = New System.Drawing.Size(69, 20)
        Me.txtFacilityZip.TabIndex = 5
        Me.txtFacilityZip.Tag = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Zip"
        '
        'txtFacilityCity
        '
        Me.txtFacilityCity.Location = New System.Drawing.Point(77, 94)
        Me.txtFacilityCity.Name = "txtFacilityCity"
        Me.txtFacilityCity.Size = New System.Drawing.Size(165, 20)
        Me.txtFacilityCity.TabIndex = 3
        Me.txtFacilityCity.Tag = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "City"
        '
        'txtFacilityAddress2
        '
        Me.txtFacilityAddress2.Location = New System.Drawing.Point(77, 68)
        Me.txtFacilityAddress2.Name = "txtFacilityAddress2"
        Me.txtFacilityAddress2.Size = New System.Drawing.Size(228, 20)
        Me.txtFacilityAddress2.TabIndex = 2
        Me.txtFacilityAddress2.Tag = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Address"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Name"
        '
        'txtFacilityAddress1
        '
        Me.txtFacilityAddress1.Location = New System.Drawing.Point(77, 42)
        Me.txtFacilityAddress1.Name = "txtFacilityAddress1"
        Me.txtFacilityAddress1.Size = New System.Drawing.Size(228, 20)
        Me.txtFacilityAddress1.TabIndex = 1
        Me.txtFacilityAddress1.Tag = ""
        '
        'txtFacilityName
        '
        Me.txtFacilityName.Location = New System.Drawing.Point(77, 17)
        Me.txtFacilityName.Name = "txtFacilityName"
        Me.txtFacilityName.Size = New System.Drawing.Size(228, 20)
        Me.txtFacilityName.TabIndex = 0
        Me.txtFacilityName.Tag = ""
        '
        'Population
        '
        Me.Population.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Population.Controls.Add(Me.nudBuildUpTime)
        Me.Population.Controls.Add(Me.lblNrads)
        Me.Population.Controls.Add(Me.Label50)
        Me.Population.Controls.Add(Me.cboPopulationAge)
        Me.Population.Controls.Add(Me.Label45)
        Me.Population.Controls.Add(Me.Label33)
        Me.Population.Controls.Add(Me.Label32)
        Me.Population.Controls.Add(Me.Label31)
        Me.Population.Controls.Add(Me.pnlPopulationFile)
        Me.Population.Controls.Add(Me.grdPopulationMidpoints)
        Me.Population.Controls.Add(Me.GroupBox1)
        Me.Population.Controls.Add(Me.Label13)
        Me.Population.Controls.Add(Me.chkCreateDoseAndRiskFactors)
        Me.Population.Controls.Add(Me.chkCreateConcentrationTable)
        Me.Population.Controls.Add(Me.chkCreateChiQTable)
        Me.Population.Controls.Add(Me.chkCreateOrganDoseSummaries)
        Me.Population.Controls.Add(Me.Label12)
        Me.Population.Controls.Add(Me.Label11)
        Me.Population.Controls.Add(Me.Label9)
        Me.Population.Controls.Add(Me.cboRunType)
        Me.Population.Location = New System.Drawing.Point(4, 25)
        Me.Population.Name = "Population"
        Me.Population.Padding = New System.Windows.Forms.Padding(3)
        Me.Population.Size = New System.Drawing.Size(662, 331)
        Me.Population.TabIndex = 1
        Me.Population.Text = "Population"
        Me.Population.UseVisualStyleBackColor = True
        '
        'nudBuildUpTime
        '
        Me.nudBuildUpTime.Location = New System.Drawing.Point(542, 16)
        Me.nudBuildUpTime.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudBuildUpTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBuildUpTime.Name = "nudBuildUpTime"
        Me.nudBuildUpTime.Size = New System.Drawing.Size(72, 20)
        Me.nudBuildUpTime.TabIndex = 3
        Me.nudBuildUpTime.Tag = "integer"
        Me.nudBuildUpTime.ThousandsSeparator = True
        Me.nudBuildUpTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblNrads
        '
        Me.lblNrads.AutoSize = True
        Me.lblNrads.Location = New System.Drawing.Point(60, 128)
        Me.lblNrads.Name = "lblNrads"
        Me.lblNrads.Size = New System.Drawing.Size(33, 13)
        Me.lblNrads.TabIndex = 23
        Me.lblNrads.Text = "nrads"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(236, 19)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(79, 13)
        Me.Label50.TabIndex = 22
        Me.Label50.Text = "Population Age"
        '
        'cboPopulationAge
        '
        Me.cboPopulationAge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPopulationAge.FormattingEnabled = True
        Me.cboPopulationAge.Location = New System.Drawing.Point(324, 16)
        Me.cboPopulationAge.Name = "cboPopulationAge"
        Me.cboPopulationAge.Size = New System.Drawing.Size(86, 21)
        Me.cboPopulationAge.TabIndex = 1
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(5, 228)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(34, 13)
        Me.Label45.TabIndex = 18
        Me.Label45.Text = "16-20"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(5, 205)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(34, 13)
        Me.Label33.TabIndex = 17
        Me.Label33.Text = "11-15"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(5, 183)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(28, 13)
        Me.Label32.TabIndex = 16
        Me.Label32.Text = "6-10"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(5, 161)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(28, 13)
        Me.Label31.TabIndex = 15
        Me.Label31.Text = "1 - 5"
        '
        'pnlPopulationFile
        '
        Me.pnlPopulationFile.Controls.Add(Me.Label56)
        Me.pnlPopulationFile.Controls.Add(Me.txtPopFilePath)
        Me.pnlPopulationFile.Controls.Add(Me.Label51)
        Me.pnlPopulationFile.Controls.Add(Me.Label10)
        Me.pnlPopulationFile.Controls.Add(Me.cboPopulationFileName)
        Me.pnlPopulationFile.Location = New System.Drawing.Point(1, 41)
        Me.pnlPopulationFile.Name = "pnlPopulationFile"
        Me.pnlPopulationFile.Size = New System.Drawing.Size(426, 84)
        Me.pnlPopulationFile.TabIndex = 1
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(5, 17)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(179, 13)
        Me.Label56.TabIndex = 26
        Me.Label56.Text = "Files with ! are in a non-default folder"
        '
        'txtPopFilePath
        '
        Me.txtPopFilePath.BackColor = System.Drawing.SystemColors.Control
        Me.txtPopFilePath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPopFilePath.Location = New System.Drawing.Point(8, 35)
        Me.txtPopFilePath.Name = "txtPopFilePath"
        Me.txtPopFilePath.ReadOnly = True
        Me.txtPopFilePath.Size = New System.Drawing.Size(401, 13)
        Me.txtPopFilePath.TabIndex = 25
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(5, 4)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(231, 13)
        Me.Label51.TabIndex = 24
        Me.Label51.Text = "Files with * are in the same folder as the dataset"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(2, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(23, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "File"
        '
        'cboPopulationFileName
        '
        Me.cboPopulationFileName.DisplayMember = "DisplayName"
        Me.cboPopulationFileName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPopulationFileName.DropDownWidth = 600
        Me.cboPopulationFileName.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPopulationFileName.FormattingEnabled = True
        Me.cboPopulationFileName.Location = New System.Drawing.Point(62, 54)
        Me.cboPopulationFileName.Name = "cboPopulationFileName"
        Me.cboPopulationFileName.Size = New System.Drawing.Size(347, 19)
        Me.cboPopulationFileName.TabIndex = 0
        Me.cboPopulationFileName.ValueMember = "FullFileName"
        '
        'grdPopulationMidpoints
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPopulationMidpoints.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdPopulationMidpoints.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPopulationMidpoints.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdPopulationMidpoints.Location = New System.Drawing.Point(43, 155)
        Me.grdPopulationMidpoints.Name = "grdPopulationMidpoints"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPopulationMidpoints.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdPopulationMidpoints.Size = New System.Drawing.Size(401, 86)
        Me.grdPopulationMidpoints.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboMaxExposedMidpoint)
        Me.GroupBox1.Controls.Add(Me.cboMaxExposedDirection)
        Me.GroupBox1.Controls.Add(Me.chkAutoDetermineMaxExposed)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 249)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(419, 43)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Maximum Exposed Individual"
        '
        'cboMaxExposedMidpoint
        '
        Me.cboMaxExposedMidpoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaxExposedMidpoint.FormattingEnabled = True
        Me.cboMaxExposedMidpoint.Location = New System.Drawing.Point(214, 16)
        Me.cboMaxExposedMidpoint.Name = "cboMaxExposedMidpoint"
        Me.cboMaxExposedMidpoint.Size = New System.Drawing.Size(85, 21)
        Me.cboMaxExposedMidpoint.TabIndex = 1
        '
        'cboMaxExposedDirection
        '
        Me.cboMaxExposedDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaxExposedDirection.FormattingEnabled = True
        Me.cboMaxExposedDirection.Location = New System.Drawing.Point(62, 17)
        Me.cboMaxExposedDirection.Name = "cboMaxExposedDirection"
        Me.cboMaxExposedDirection.Size = New System.Drawing.Size(52, 21)
        Me.cboMaxExposedDirection.TabIndex = 0
        '
        'chkAutoDetermineMaxExposed
        '
        Me.chkAutoDetermineMaxExposed.AutoSize = True
        Me.chkAutoDetermineMaxExposed.Location = New System.Drawing.Point(305, 21)
        Me.chkAutoDetermineMaxExposed.Name = "chkAutoDetermineMaxExposed"
        Me.chkAutoDetermineMaxExposed.Size = New System.Drawing.Size(97, 17)
        Me.chkAutoDetermineMaxExposed.TabIndex = 2
        Me.chkAutoDetermineMaxExposed.Text = "Auto-determine"
        Me.chkAutoDetermineMaxExposed.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(120, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Midpoint distance"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Direction"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(2, 128)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Midpoints"
        '
        'chkCreateDoseAndRiskFactors
        '
        Me.chkCreateDoseAndRiskFactors.AutoSize = True
        Me.chkCreateDoseAndRiskFactors.Location = New System.Drawing.Point(479, 69)
        Me.chkCreateDoseAndRiskFactors.Name = "chkCreateDoseAndRiskFactors"
        Me.chkCreateDoseAndRiskFactors.Size = New System.Drawing.Size(158, 17)
        Me.chkCreateDoseAndRiskFactors.TabIndex = 5
        Me.chkCreateDoseAndRiskFactors.Tag = ""
        Me.chkCreateDoseAndRiskFactors.Text = "Create dose and risk factors"
        Me.chkCreateDoseAndRiskFactors.UseVisualStyleBackColor = True
        '
        'chkCreateConcentrationTable
        '
        Me.chkCreateConcentrationTable.AutoSize = True
        Me.chkCreateConcentrationTable.Location = New System.Drawing.Point(479, 92)
        Me.chkCreateConcentrationTable.Name = "chkCreateConcentrationTable"
        Me.chkCreateConcentrationTable.Size = New System.Drawing.Size(151, 17)
        Me.chkCreateConcentrationTable.TabIndex = 6
        Me.chkCreateConcentrationTable.Tag = ""
        Me.chkCreateConcentrationTable.Text = "Create concentration table"
        Me.chkCreateConcentrationTable.UseVisualStyleBackColor = True
        '
        'chkCreateChiQTable
        '
        Me.chkCreateChiQTable.AutoSize = True
        Me.chkCreateChiQTable.Location = New System.Drawing.Point(478, 115)
        Me.chkCreateChiQTable.Name = "chkCreateChiQTable"
        Me.chkCreateChiQTable.Size = New System.Drawing.Size(114, 17)
        Me.chkCreateChiQTable.TabIndex = 7
        Me.chkCreateChiQTable.Tag = ""
        Me.chkCreateChiQTable.Text = "Create Chi/Q table"
        Me.chkCreateChiQTable.UseVisualStyleBackColor = True
        '
        'chkCreateOrganDoseSummaries
        '
        Me.chkCreateOrganDoseSummaries.AutoSize = True
        Me.chkCreateOrganDoseSummaries.Location = New System.Drawing.Point(479, 46)
        Me.chkCreateOrganDoseSummaries.Name = "chkCreateOrganDoseSummaries"
        Me.chkCreateOrganDoseSummaries.Size = New System.Drawing.Size(175, 17)
        Me.chkCreateOrganDoseSummaries.TabIndex = 4
        Me.chkCreateOrganDoseSummaries.Tag = ""
        Me.chkCreateOrganDoseSummaries.Text = "Create dose and risk summaries"
        Me.chkCreateOrganDoseSummaries.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(620, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 13)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "years"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(476, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Build up time"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Run Type"
        '
        'cboRunType
        '
        Me.cboRunType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRunType.FormattingEnabled = True
        Me.cboRunType.Location = New System.Drawing.Point(63, 16)
        Me.cboRunType.Name = "cboRunType"
        Me.cboRunType.Size = New System.Drawing.Size(160, 21)
        Me.cboRunType.TabIndex = 0
        Me.cboRunType.Tag = ""
        '
        'Meteorological
        '
        Me.Meteorological.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Meteorological.Controls.Add(Me.Label52)
        Me.Meteorological.Controls.Add(Me.txtWindFilePath)
        Me.Meteorological.Controls.Add(Me.Label57)
        Me.Meteorological.Controls.Add(Me.cboWindFileName)
        Me.Meteorological.Controls.Add(Me.Label23)
        Me.Meteorological.Controls.Add(Me.txtAnnualAmbientTemperature)
        Me.Meteorological.Controls.Add(Me.Label24)
        Me.Meteorological.Controls.Add(Me.Label21)
        Me.Meteorological.Controls.Add(Me.txtAbsoluteHumidity)
        Me.Meteorological.Controls.Add(Me.Label22)
        Me.Meteorological.Controls.Add(Me.Label19)
        Me.Meteorological.Controls.Add(Me.txtLidHeight)
        Me.Meteorological.Controls.Add(Me.Label20)
        Me.Meteorological.Controls.Add(Me.Label18)
        Me.Meteorological.Controls.Add(Me.txtAnnualPrecipitation)
        Me.Meteorological.Controls.Add(Me.Label17)
        Me.Meteorological.Controls.Add(Me.Label16)
        Me.Meteorological.Location = New System.Drawing.Point(4, 25)
        Me.Meteorological.Name = "Meteorological"
        Me.Meteorological.Size = New System.Drawing.Size(662, 331)
        Me.Meteorological.TabIndex = 2
        Me.Meteorological.Text = "Meteorological"
        Me.Meteorological.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(4, 20)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(179, 13)
        Me.Label52.TabIndex = 29
        Me.Label52.Text = "Files with ! are in a non-default folder"
        '
        'txtWindFilePath
        '
        Me.txtWindFilePath.BackColor = System.Drawing.SystemColors.Control
        Me.txtWindFilePath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWindFilePath.Location = New System.Drawing.Point(7, 38)
        Me.txtWindFilePath.Name = "txtWindFilePath"
        Me.txtWindFilePath.ReadOnly = True
        Me.txtWindFilePath.Size = New System.Drawing.Size(401, 13)
        Me.txtWindFilePath.TabIndex = 28
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(4, 7)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(231, 13)
        Me.Label57.TabIndex = 27
        Me.Label57.Text = "Files with * are in the same folder as the dataset"
        '
        'cboWindFileName
        '
        Me.cboWindFileName.DisplayMember = "DisplayName"
        Me.cboWindFileName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWindFileName.DropDownWidth = 600
        Me.cboWindFileName.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboWindFileName.FormattingEnabled = True
        Me.cboWindFileName.Location = New System.Drawing.Point(32, 60)
        Me.cboWindFileName.Name = "cboWindFileName"
        Me.cboWindFileName.Size = New System.Drawing.Size(346, 19)
        Me.cboWindFileName.TabIndex = 22
        Me.cboWindFileName.ValueMember = "FullFileName"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(278, 120)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 13)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "Celsius"
        '
        'txtAnnualAmbientTemperature
        '
        Me.txtAnnualAmbientTemperature.Location = New System.Drawing.Point(161, 117)
        Me.txtAnnualAmbientTemperature.Name = "txtAnnualAmbientTemperature"
        Me.txtAnnualAmbientTemperature.Size = New System.Drawing.Size(100, 20)
        Me.txtAnnualAmbientTemperature.TabIndex = 3
        Me.txtAnnualAmbientTemperature.Tag = "Numeric"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(7, 120)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(144, 13)
        Me.Label24.TabIndex = 17
        Me.Label24.Text = "Annual Ambient Temperature"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(278, 172)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(81, 13)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "grams/cu meter"
        '
        'txtAbsoluteHumidity
        '
        Me.txtAbsoluteHumidity.Location = New System.Drawing.Point(161, 169)
        Me.txtAbsoluteHumidity.Name = "txtAbsoluteHumidity"
        Me.txtAbsoluteHumidity.Size = New System.Drawing.Size(100, 20)
        Me.txtAbsoluteHumidity.TabIndex = 5
        Me.txtAbsoluteHumidity.Tag = "Numeric"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 172)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(91, 13)
        Me.Label22.TabIndex = 14
        Me.Label22.Text = "Absolute Humidity"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(278, 146)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 13)
        Me.Label19.TabIndex = 13
        Me.Label19.Text = "meters"
        '
        'txtLidHeight
        '
        Me.txtLidHeight.Location = New System.Drawing.Point(161, 143)
        Me.txtLidHeight.Name = "txtLidHeight"
        Me.txtLidHeight.Size = New System.Drawing.Size(100, 20)
        Me.txtLidHeight.TabIndex = 4
        Me.txtLidHeight.Tag = "Numeric"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 146)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 13)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "Lid Height"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(278, 94)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(46, 13)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "cm/year"
        '
        'txtAnnualPrecipitation
        '
        Me.txtAnnualPrecipitation.Location = New System.Drawing.Point(161, 91)
        Me.txtAnnualPrecipitation.Name = "txtAnnualPrecipitation"
        Me.txtAnnualPrecipitation.Size = New System.Drawing.Size(100, 20)
        Me.txtAnnualPrecipitation.TabIndex = 2
        Me.txtAnnualPrecipitation.Tag = "Numeric"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 94)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(101, 13)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "Annual Precipitation"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 63)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(23, 13)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "File"
        '
        'Source
        '
        Me.Source.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Source.Controls.Add(Me.lblPlumeTypeCaption)
        Me.Source.Controls.Add(Me.grdPlumes)
        Me.Source.Controls.Add(Me.grdSources)
        Me.Source.Controls.Add(Me.cboSourceCount)
        Me.Source.Controls.Add(Me.Label34)
        Me.Source.Controls.Add(Me.cboPlumeType)
        Me.Source.Controls.Add(Me.Label26)
        Me.Source.Controls.Add(Me.cboSourceType)
        Me.Source.Controls.Add(Me.Label25)
        Me.Source.Location = New System.Drawing.Point(4, 25)
        Me.Source.Name = "Source"
        Me.Source.Size = New System.Drawing.Size(662, 331)
        Me.Source.TabIndex = 3
        Me.Source.Text = "Sources"
        Me.Source.UseVisualStyleBackColor = True
        '
        'lblPlumeTypeCaption
        '
        Me.lblPlumeTypeCaption.AutoSize = True
        Me.lblPlumeTypeCaption.Location = New System.Drawing.Point(8, 170)
        Me.lblPlumeTypeCaption.Name = "lblPlumeTypeCaption"
        Me.lblPlumeTypeCaption.Size = New System.Drawing.Size(161, 13)
        Me.lblPlumeTypeCaption.TabIndex = 23
        Me.lblPlumeTypeCaption.Text = "Caption depends on Plume Type"
        '
        'grdPlumes
        '
        Me.grdPlumes.AllowUserToAddRows = False
        Me.grdPlumes.AllowUserToDeleteRows = False
        Me.grdPlumes.AllowUserToResizeColumns = False
        Me.grdPlumes.AllowUserToResizeRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPlumes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdPlumes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPlumes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPlumes.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdPlumes.Location = New System.Drawing.Point(6, 186)
        Me.grdPlumes.Name = "grdPlumes"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPlumes.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdPlumes.RowHeadersVisible = False
        Me.grdPlumes.Size = New System.Drawing.Size(604, 69)
        Me.grdPlumes.TabIndex = 4
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Column6"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'grdSources
        '
        Me.grdSources.AllowUserToAddRows = False
        Me.grdSources.AllowUserToDeleteRows = False
        Me.grdSources.AllowUserToResizeColumns = False
        Me.grdSources.AllowUserToResizeRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSources.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdSources.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSources.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column4, Me.Column5, Me.Column6, Me.Column2, Me.Column3})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSources.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdSources.Location = New System.Drawing.Point(6, 63)
        Me.grdSources.Name = "grdSources"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSources.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdSources.RowHeadersVisible = False
        Me.grdSources.Size = New System.Drawing.Size(528, 69)
        Me.grdSources.TabIndex = 2
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        '
        'Column2
        '
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'cboSourceCount
        '
        Me.cboSourceCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSourceCount.FormattingEnabled = True
        Me.cboSourceCount.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.cboSourceCount.Location = New System.Drawing.Point(77, 38)
        Me.cboSourceCount.Name = "cboSourceCount"
        Me.cboSourceCount.Size = New System.Drawing.Size(65, 21)
        Me.cboSourceCount.TabIndex = 1
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(3, 41)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(46, 13)
        Me.Label34.TabIndex = 11
        Me.Label34.Text = "Sources"
        '
        'cboPlumeType
        '
        Me.cboPlumeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlumeType.FormattingEnabled = True
        Me.cboPlumeType.Location = New System.Drawing.Point(77, 142)
        Me.cboPlumeType.Name = "cboPlumeType"
        Me.cboPlumeType.Size = New System.Drawing.Size(121, 21)
        Me.cboPlumeType.TabIndex = 3
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 145)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(63, 13)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Plume Type"
        '
        'cboSourceType
        '
        Me.cboSourceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSourceType.FormattingEnabled = True
        Me.cboSourceType.Location = New System.Drawing.Point(77, 13)
        Me.cboSourceType.Name = "cboSourceType"
        Me.cboSourceType.Size = New System.Drawing.Size(121, 21)
        Me.cboSourceType.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(3, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(68, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Source Type"
        '
        'Agricultural
        '
        Me.Agricultural.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Agricultural.Controls.Add(Me.cboAgricultureState)
        Me.Agricultural.Controls.Add(Me.Label5)
        Me.Agricultural.Controls.Add(Me.Label39)
        Me.Agricultural.Controls.Add(Me.Label38)
        Me.Agricultural.Controls.Add(Me.txtMilkCattleDensity)
        Me.Agricultural.Controls.Add(Me.txtVegetableCultivatedLandFraction)
        Me.Agricultural.Controls.Add(Me.Label35)
        Me.Agricultural.Controls.Add(Me.Label36)
        Me.Agricultural.Controls.Add(Me.txtBeefCattleDensity)
        Me.Agricultural.Controls.Add(Me.Label37)
        Me.Agricultural.Controls.Add(Me.lblFoodSourceMeat)
        Me.Agricultural.Controls.Add(Me.txtFoodSourceMeatFractionAssessmentArea)
        Me.Agricultural.Controls.Add(Me.txtFoodSourceMeatFractionImported)
        Me.Agricultural.Controls.Add(Me.txtFoodSourceMeatFractionHomeProduced)
        Me.Agricultural.Controls.Add(Me.lblFoodSourceMilk)
        Me.Agricultural.Controls.Add(Me.txtFoodSourceMilkFractionAssessmentArea)
        Me.Agricultural.Controls.Add(Me.txtFoodSourceMilkFractionImported)
        Me.Agricultural.Controls.Add(Me.txtFoodSourceMilkFractionHomeProduced)
        Me.Agricultural.Controls.Add(Me.lblFoodSourceVegetable)
        Me.Agricultural.Controls.Add(Me.txtFoodSourceVegetableFractionAssessmentArea)
        Me.Agricultural.Controls.Add(Me.txtFoodSourceVegetableFractionImported)
        Me.Agricultural.Controls.Add(Me.Label30)
        Me.Agricultural.Controls.Add(Me.Label29)
        Me.Agricultural.Controls.Add(Me.txtFoodSourceVegetableFractionHomeProduced)
        Me.Agricultural.Controls.Add(Me.Label28)
        Me.Agricultural.Controls.Add(Me.cboFoodSourceType)
        Me.Agricultural.Controls.Add(Me.Label27)
        Me.Agricultural.Location = New System.Drawing.Point(4, 25)
        Me.Agricultural.Name = "Agricultural"
        Me.Agricultural.Size = New System.Drawing.Size(662, 331)
        Me.Agricultural.TabIndex = 4
        Me.Agricultural.Text = "Agricultural"
        Me.Agricultural.UseVisualStyleBackColor = True
        '
        'cboAgricultureState
        '
        Me.cboAgricultureState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAgricultureState.FormattingEnabled = True
        Me.cboAgricultureState.Location = New System.Drawing.Point(197, 173)
        Me.cboAgricultureState.Name = "cboAgricultureState"
        Me.cboAgricultureState.Size = New System.Drawing.Size(125, 21)
        Me.cboAgricultureState.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 179)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Agriculture State"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(273, 225)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(31, 13)
        Me.Label39.TabIndex = 24
        Me.Label39.Text = "#/ha"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(273, 203)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(31, 13)
        Me.Label38.TabIndex = 23
        Me.Label38.Text = "#/ha"
        '
        'txtMilkCattleDensity
        '
        Me.txtMilkCattleDensity.Location = New System.Drawing.Point(197, 222)
        Me.txtMilkCattleDensity.Name = "txtMilkCattleDensity"
        Me.txtMilkCattleDensity.Size = New System.Drawing.Size(64, 20)
        Me.txtMilkCattleDensity.TabIndex = 11
        Me.txtMilkCattleDensity.Tag = "Numeric"
        '
        'txtVegetableCultivatedLandFraction
        '
        Me.txtVegetableCultivatedLandFraction.Location = New System.Drawing.Point(197, 245)
        Me.txtVegetableCultivatedLandFraction.Name = "txtVegetableCultivatedLandFraction"
        Me.txtVegetableCultivatedLandFraction.Size = New System.Drawing.Size(64, 20)
        Me.txtVegetableCultivatedLandFraction.TabIndex = 12
        Me.txtVegetableCultivatedLandFraction.Tag = "Numeric"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(3, 225)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(91, 13)
        Me.Label35.TabIndex = 20
        Me.Label35.Text = "Milk cattle density"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(3, 248)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(188, 13)
        Me.Label36.TabIndex = 19
        Me.Label36.Text = "Land fraction cultivated for vegetables"
        '
        'txtBeefCattleDensity
        '
        Me.txtBeefCattleDensity.Location = New System.Drawing.Point(197, 200)
        Me.txtBeefCattleDensity.Name = "txtBeefCattleDensity"
        Me.txtBeefCattleDensity.Size = New System.Drawing.Size(64, 20)
        Me.txtBeefCattleDensity.TabIndex = 10
        Me.txtBeefCattleDensity.Tag = "Numeric"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(3, 203)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(94, 13)
        Me.Label37.TabIndex = 17
        Me.Label37.Text = "Beef cattle density"
        '
        'lblFoodSourceMeat
        '
        Me.lblFoodSourceMeat.AutoSize = True
        Me.lblFoodSourceMeat.Location = New System.Drawing.Point(312, 67)
        Me.lblFoodSourceMeat.Name = "lblFoodSourceMeat"
        Me.lblFoodSourceMeat.Size = New System.Drawing.Size(31, 13)
        Me.lblFoodSourceMeat.TabIndex = 16
        Me.lblFoodSourceMeat.Text = "Meat"
        '
        'txtFoodSourceMeatFractionAssessmentArea
        '
        Me.txtFoodSourceMeatFractionAssessmentArea.Location = New System.Drawing.Point(299, 105)
        Me.txtFoodSourceMeatFractionAssessmentArea.Name = "txtFoodSourceMeatFractionAssessmentArea"
        Me.txtFoodSourceMeatFractionAssessmentArea.Size = New System.Drawing.Size(64, 20)
        Me.txtFoodSourceMeatFractionAssessmentArea.TabIndex = 8
        Me.txtFoodSourceMeatFractionAssessmentArea.Tag = "Numeric"
        '
        'txtFoodSourceMeatFractionImported
        '
        Me.txtFoodSourceMeatFractionImported.Location = New System.Drawing.Point(299, 128)
        Me.txtFoodSourceMeatFractionImported.Name = "txtFoodSourceMeatFractionImported"
        Me.txtFoodSourceMeatFractionImported.Size = New System.Drawing.Size(64, 20)
        Me.txtFoodSourceMeatFractionImported.TabIndex = 9
        Me.txtFoodSourceMeatFractionImported.Tag = "Numeric"
        '
        'txtFoodSourceMeatFractionHomeProduced
        '
        Me.txtFoodSourceMeatFractionHomeProduced.Location = New System.Drawing.Point(299, 83)
        Me.txtFoodSourceMeatFractionHomeProduced.Name = "txtFoodSourceMeatFractionHomeProduced"
        Me.txtFoodSourceMeatFractionHomeProduced.Size = New System.Drawing.Size(64, 20)
        Me.txtFoodSourceMeatFractionHomeProduced.TabIndex = 7
        Me.txtFoodSourceMeatFractionHomeProduced.Tag = "Numeric"
        '
        'lblFoodSourceMilk
        '
        Me.lblFoodSourceMilk.AutoSize = True
        Me.lblFoodSourceMilk.Location = New System.Drawing.Point(245, 67)
        Me.lblFoodSourceMilk.Name = "lblFoodSourceMilk"
        Me.lblFoodSourceMilk.Size = New System.Drawing.Size(26, 13)
        Me.lblFoodSourceMilk.TabIndex = 12
        Me.lblFoodSourceMilk.Text = "Milk"
        '
        'txtFoodSourceMilkFractionAssessmentArea
        '
        Me.txtFoodSourceMilkFractionAssessmentArea.Location = New System.Drawing.Point(228, 105)
        Me.txtFoodSourceMilkFractionAssessmentArea.Name = "txtFoodSourceMilkFractionAssessmentArea"
        Me.txtFoodSourceMilkFractionAssessmentArea.Size = New System.Drawing.Size(64, 20)
        Me.txtFoodSourceMilkFractionAssessmentArea.TabIndex = 5
        Me.txtFoodSourceMilkFractionAssessmentArea.Tag = "Numeric"
        '
        'txtFoodSourceMilkFractionImported
        '
        Me.txtFoodSourceMilkFractionImported.Location = New System.Drawing.Point(228, 128)
        Me.txtFoodSourceMilkFractionImported.Name = "txtFoodSourceMilkFractionImported"
        Me.txtFoodSourceMilkFractionImported.Size = New System.Drawing.Size(64, 20)
        Me.txtFoodSourceMilkFractionImported.TabIndex = 6
        Me.txtFoodSourceMilkFractionImported.Tag = "Numeric"
        '
        'txtFoodSourceMilkFractionHomeProduced
        '
        Me.txtFoodSourceMilkFractionHomeProduced.Location = New System.Drawing.Point(228, 83)
        Me.txtFoodSourceMilkFractionHomeProduced.Name = "txtFoodSourceMilkFractionHomeProduced"
        Me.txtFoodSourceMilkFractionHomeProduced.Size = New System.Drawing.Size(64, 20)
        Me.txtFoodSourceMilkFractionHomeProduced.TabIndex = 4
        Me.txtFoodSourceMilkFractionHomeProduced.Tag = "Numeric"
        '
        'lblFoodSourceVegetable
        '
        Me.lblFoodSourceVegetable.AutoSize = True
        Me.lblFoodSourceVegetable.Location = New System.Drawing.Point(161, 67)
        Me.lblFoodSourceVegetable.Name = "lblFoodSourceVegetable"
        Me.lblFoodSourceVegetable.Size = New System.Drawing.Size(55, 13)
        Me.lblFoodSourceVegetable.TabIndex = 8
        Me.lblFoodSourceVegetable.Text = "Vegetable"
        '
        'txtFoodSourceVegetableFractionAssessmentArea
        '
        Me.txtFoodSourceVegetableFractionAssessmentArea.Location = New System.Drawing.Point(157, 105)
        Me.txtFoodSourceVegetableFractionAssessmentArea.Name = "txtFoodSourceVegetableFractionAssessmentArea"
        Me.txtFoodSourceVegetableFractionAssessmentArea.Size = New System.Drawing.Size(64, 20)
        Me.txtFoodSourceVegetableFractionAssessmentArea.TabIndex = 2
        Me.txtFoodSourceVegetableFractionAssessmentArea.Tag = "Numeric"
        '
        'txtFoodSourceVegetableFractionImported
        '
        Me.txtFoodSourceVegetableFractionImported.Location = New System.Drawing.Point(157, 128)
        Me.txtFoodSourceVegetableFractionImported.Name = "txtFoodSourceVegetableFractionImported"
        Me.txtFoodSourceVegetableFractionImported.Size = New System.Drawing.Size(64, 20)
        Me.txtFoodSourceVegetableFractionImported.TabIndex = 3
        Me.txtFoodSourceVegetableFractionImported.Tag = "Numeric"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(3, 107)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(150, 13)
        Me.Label30.TabIndex = 5
        Me.Label30.Text = "Fraction from assessment area"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(3, 130)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(88, 13)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "Fraction imported"
        '
        'txtFoodSourceVegetableFractionHomeProduced
        '
        Me.txtFoodSourceVegetableFractionHomeProduced.Location = New System.Drawing.Point(157, 83)
        Me.txtFoodSourceVegetableFractionHomeProduced.Name = "txtFoodSourceVegetableFractionHomeProduced"
        Me.txtFoodSourceVegetableFractionHomeProduced.Size = New System.Drawing.Size(64, 20)
        Me.txtFoodSourceVegetableFractionHomeProduced.TabIndex = 1
        Me.txtFoodSourceVegetableFractionHomeProduced.Tag = "Numeric"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(3, 85)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(122, 13)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Fraction home produced"
        '
        'cboFoodSourceType
        '
        Me.cboFoodSourceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFoodSourceType.FormattingEnabled = True
        Me.cboFoodSourceType.Location = New System.Drawing.Point(78, 17)
        Me.cboFoodSourceType.Name = "cboFoodSourceType"
        Me.cboFoodSourceType.Size = New System.Drawing.Size(121, 21)
        Me.cboFoodSourceType.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(3, 17)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(68, 13)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Food Source"
        '
        'Nuclides
        '
        Me.Nuclides.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nuclides.Controls.Add(Me.Label55)
        Me.Nuclides.Controls.Add(Me.Label54)
        Me.Nuclides.Controls.Add(Me.btnDeleteRR0)
        Me.Nuclides.Controls.Add(Me.lblDecayChainCount)
        Me.Nuclides.Controls.Add(Me.Label46)
        Me.Nuclides.Controls.Add(Me.chkIsRadonOnly)
        Me.Nuclides.Controls.Add(Me.txtDecayStep)
        Me.Nuclides.Controls.Add(Me.lblNuclideCount)
        Me.Nuclides.Controls.Add(Me.Label44)
        Me.Nuclides.Controls.Add(Me.Label41)
        Me.Nuclides.Controls.Add(Me.grdNuclides)
        Me.Nuclides.Controls.Add(Me.cboChainLength)
        Me.Nuclides.Controls.Add(Me.Label43)
        Me.Nuclides.Controls.Add(Me.btnAddNuclide)
        Me.Nuclides.Controls.Add(Me.cboNuclides)
        Me.Nuclides.Controls.Add(Me.btnRemoveNuclide)
        Me.Nuclides.Controls.Add(Me.Label42)
        Me.Nuclides.Controls.Add(Me.Label40)
        Me.Nuclides.Location = New System.Drawing.Point(4, 25)
        Me.Nuclides.Name = "Nuclides"
        Me.Nuclides.Size = New System.Drawing.Size(662, 331)
        Me.Nuclides.TabIndex = 5
        Me.Nuclides.Text = "Nuclides"
        Me.Nuclides.UseVisualStyleBackColor = True
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Maroon
        Me.Label55.Location = New System.Drawing.Point(3, 86)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(342, 13)
        Me.Label55.TabIndex = 22
        Me.Label55.Text = "Note: Nuclides with no chemical form have no internal dose coefficient."
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(151, 20)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(47, 13)
        Me.Label54.TabIndex = 21
        Me.Label54.Text = "seconds"
        Me.Label54.Visible = False
        '
        'btnDeleteRR0
        '
        Me.btnDeleteRR0.Location = New System.Drawing.Point(305, 42)
        Me.btnDeleteRR0.Name = "btnDeleteRR0"
        Me.btnDeleteRR0.Size = New System.Drawing.Size(151, 23)
        Me.btnDeleteRR0.TabIndex = 20
        Me.btnDeleteRR0.Text = "Delete rows w/all 0 RR"
        Me.btnDeleteRR0.UseVisualStyleBackColor = True
        '
        'lblDecayChainCount
        '
        Me.lblDecayChainCount.AutoSize = True
        Me.lblDecayChainCount.Location = New System.Drawing.Point(255, 47)
        Me.lblDecayChainCount.Name = "lblDecayChainCount"
        Me.lblDecayChainCount.Size = New System.Drawing.Size(13, 13)
        Me.lblDecayChainCount.TabIndex = 19
        Me.lblDecayChainCount.Text = "0"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(156, 47)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(101, 13)
        Me.Label46.TabIndex = 18
        Me.Label46.Text = "Total Nuclide Count"
        '
        'chkIsRadonOnly
        '
        Me.chkIsRadonOnly.AutoSize = True
        Me.chkIsRadonOnly.Location = New System.Drawing.Point(381, 19)
        Me.chkIsRadonOnly.Name = "chkIsRadonOnly"
        Me.chkIsRadonOnly.Size = New System.Drawing.Size(82, 17)
        Me.chkIsRadonOnly.TabIndex = 17
        Me.chkIsRadonOnly.Text = "Radon Only"
        Me.chkIsRadonOnly.UseVisualStyleBackColor = True
        '
        'txtDecayStep
        '
        Me.txtDecayStep.Location = New System.Drawing.Point(72, 17)
        Me.txtDecayStep.Name = "txtDecayStep"
        Me.txtDecayStep.Size = New System.Drawing.Size(73, 20)
        Me.txtDecayStep.TabIndex = 0
        Me.txtDecayStep.Tag = "Integer"
        Me.txtDecayStep.Text = "1"
        Me.txtDecayStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDecayStep.Visible = False
        '
        'lblNuclideCount
        '
        Me.lblNuclideCount.AutoSize = True
        Me.lblNuclideCount.Location = New System.Drawing.Point(124, 47)
        Me.lblNuclideCount.Name = "lblNuclideCount"
        Me.lblNuclideCount.Size = New System.Drawing.Size(13, 13)
        Me.lblNuclideCount.TabIndex = 16
        Me.lblNuclideCount.Text = "0"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(3, 47)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(122, 13)
        Me.Label44.TabIndex = 15
        Me.Label44.Text = "Released Nuclide Count"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(465, 47)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(110, 13)
        Me.Label41.TabIndex = 14
        Me.Label41.Text = "Remove selected row"
        '
        'grdNuclides
        '
        Me.grdNuclides.AllowUserToAddRows = False
        Me.grdNuclides.AllowUserToDeleteRows = False
        Me.grdNuclides.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdNuclides.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdNuclides.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdNuclides.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ChainId, Me.NuclideName, Me.ChemicalForm, Me.Fms, Me.NuclideSize, Me.RR1, Me.RR2, Me.RR3, Me.RR4, Me.RR5, Me.RR6})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdNuclides.DefaultCellStyle = DataGridViewCellStyle11
        Me.grdNuclides.Location = New System.Drawing.Point(6, 102)
        Me.grdNuclides.Name = "grdNuclides"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdNuclides.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdNuclides.RowHeadersVisible = False
        Me.grdNuclides.RowHeadersWidth = 20
        Me.grdNuclides.Size = New System.Drawing.Size(651, 191)
        Me.grdNuclides.TabIndex = 5
        '
        'ChainId
        '
        Me.ChainId.HeaderText = "Chn"
        Me.ChainId.Name = "ChainId"
        Me.ChainId.ReadOnly = True
        Me.ChainId.Width = 30
        '
        'NuclideName
        '
        Me.NuclideName.HeaderText = "Nuclide"
        Me.NuclideName.Name = "NuclideName"
        Me.NuclideName.ReadOnly = True
        Me.NuclideName.Width = 50
        '
        'ChemicalForm
        '
        Me.ChemicalForm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChemicalForm.HeaderText = "Chem Form"
        Me.ChemicalForm.Name = "ChemicalForm"
        '
        'Fms
        '
        Me.Fms.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Fms.HeaderText = "Type"
        Me.Fms.Name = "Fms"
        Me.Fms.Width = 50
        '
        'NuclideSize
        '
        Me.NuclideSize.DropDownWidth = 6
        Me.NuclideSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NuclideSize.HeaderText = "Size"
        Me.NuclideSize.MinimumWidth = 6
        Me.NuclideSize.Name = "NuclideSize"
        Me.NuclideSize.Width = 60
        '
        'RR1
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.RR1.DefaultCellStyle = DataGridViewCellStyle13
        Me.RR1.HeaderText = "RR1"
        Me.RR1.Name = "RR1"
        Me.RR1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RR1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.RR1.Width = 60
        '
        'RR2
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.RR2.DefaultCellStyle = DataGridViewCellStyle14
        Me.RR2.HeaderText = "RR2"
        Me.RR2.Name = "RR2"
        Me.RR2.Width = 60
        '
        'RR3
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.RR3.DefaultCellStyle = DataGridViewCellStyle15
        Me.RR3.HeaderText = "RR3"
        Me.RR3.Name = "RR3"
        Me.RR3.Width = 60
        '
        'RR4
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.RR4.DefaultCellStyle = DataGridViewCellStyle16
        Me.RR4.HeaderText = "RR4"
        Me.RR4.Name = "RR4"
        Me.RR4.Width = 60
        '
        'RR5
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.RR5.DefaultCellStyle = DataGridViewCellStyle17
        Me.RR5.HeaderText = "RR5"
        Me.RR5.Name = "RR5"
        Me.RR5.Width = 60
        '
        'RR6
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.RR6.DefaultCellStyle = DataGridViewCellStyle18
        Me.RR6.HeaderText = "RR6"
        Me.RR6.Name = "RR6"
        Me.RR6.Width = 60
        '
        'cboChainLength
        '
        Me.cboChainLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChainLength.FormattingEnabled = True
        Me.cboChainLength.Items.AddRange(New Object() {"max", "1", "2", "3", "4", "5", "6"})
        Me.cboChainLength.Location = New System.Drawing.Point(305, 17)
        Me.cboChainLength.Name = "cboChainLength"
        Me.cboChainLength.Size = New System.Drawing.Size(63, 21)
        Me.cboChainLength.TabIndex = 1
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(3, 68)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(361, 13)
        Me.Label43.TabIndex = 11
        Me.Label43.Text = "Adjust nuclide parameters, and enter release rates (ci/year) for each source"
        '
        'btnAddNuclide
        '
        Me.btnAddNuclide.Location = New System.Drawing.Point(582, 13)
        Me.btnAddNuclide.Name = "btnAddNuclide"
        Me.btnAddNuclide.Size = New System.Drawing.Size(75, 23)
        Me.btnAddNuclide.TabIndex = 3
        Me.btnAddNuclide.Text = "Add"
        Me.btnAddNuclide.UseVisualStyleBackColor = True
        '
        'cboNuclides
        '
        Me.cboNuclides.FormattingEnabled = True
        Me.cboNuclides.Location = New System.Drawing.Point(468, 15)
        Me.cboNuclides.MinimumSize = New System.Drawing.Size(97, 0)
        Me.cboNuclides.Name = "cboNuclides"
        Me.cboNuclides.Size = New System.Drawing.Size(97, 21)
        Me.cboNuclides.TabIndex = 2
        '
        'btnRemoveNuclide
        '
        Me.btnRemoveNuclide.Location = New System.Drawing.Point(582, 42)
        Me.btnRemoveNuclide.Name = "btnRemoveNuclide"
        Me.btnRemoveNuclide.Size = New System.Drawing.Size(74, 23)
        Me.btnRemoveNuclide.TabIndex = 4
        Me.btnRemoveNuclide.Text = "Remove"
        Me.btnRemoveNuclide.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(229, 20)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(70, 13)
        Me.Label42.TabIndex = 6
        Me.Label42.Text = "Chain Length"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(3, 20)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(63, 13)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Decay Step"
        Me.Label40.Visible = False
        '
        'Reports
        '
        Me.Reports.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Reports.Controls.Add(Me.grpGenerateAndView)
        Me.Reports.Controls.Add(Me.Label49)
        Me.Reports.Controls.Add(Me.GroupBox2)
        Me.Reports.Controls.Add(Me.tabReports)
        Me.Reports.Location = New System.Drawing.Point(4, 25)
        Me.Reports.Name = "Reports"
        Me.Reports.Size = New System.Drawing.Size(662, 331)
        Me.Reports.TabIndex = 7
        Me.Reports.Text = "Reports"
        Me.Reports.UseVisualStyleBackColor = True
        '
        'grpGenerateAndView
        '
        Me.grpGenerateAndView.Controls.Add(Me.txtReportDirections)
        Me.grpGenerateAndView.Controls.Add(Me.btnViewReports)
        Me.grpGenerateAndView.Controls.Add(Me.btnGenerateReports)
        Me.grpGenerateAndView.Location = New System.Drawing.Point(5, 0)
        Me.grpGenerateAndView.Name = "grpGenerateAndView"
        Me.grpGenerateAndView.Size = New System.Drawing.Size(322, 54)
        Me.grpGenerateAndView.TabIndex = 6
        Me.grpGenerateAndView.TabStop = False
        '
        'txtReportDirections
        '
        Me.txtReportDirections.Location = New System.Drawing.Point(193, 13)
        Me.txtReportDirections.Margin = New System.Windows.Forms.Padding(2)
        Me.txtReportDirections.Multiline = True
        Me.txtReportDirections.Name = "txtReportDirections"
        Me.txtReportDirections.ReadOnly = True
        Me.txtReportDirections.Size = New System.Drawing.Size(124, 38)
        Me.txtReportDirections.TabIndex = 6
        Me.txtReportDirections.Text = "To print reports, open in " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "your favorite text edito" & _
            "r"
        '
        'btnViewReports
        '
        Me.btnViewReports.Location = New System.Drawing.Point(87, 13)
        Me.btnViewReports.Name = "btnViewReports"
        Me.btnViewReports.Size = New System.Drawing.Size(91, 36)
        Me.btnViewReports.TabIndex = 4
        Me.btnViewReports.Text = "Find Report" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Files"
        Me.btnViewReports.UseVisualStyleBackColor = True
        '
        'btnGenerateReports
        '
        Me.btnGenerateReports.Location = New System.Drawing.Point(6, 13)
        Me.btnGenerateReports.Name = "btnGenerateReports"
        Me.btnGenerateReports.Size = New System.Drawing.Size(75, 37)
        Me.btnGenerateReports.TabIndex = 3
        Me.btnGenerateReports.Text = "Generate" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Reports"
        Me.btnGenerateReports.UseVisualStyleBackColor = True
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(2, 57)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(222, 13)
        Me.Label49.TabIndex = 4
        Me.Label49.Text = "Reports can take several minutes to generate"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pnlPrintSelections)
        Me.GroupBox2.Controls.Add(Me.radPrintSelected)
        Me.GroupBox2.Controls.Add(Me.radPrintCurrent)
        Me.GroupBox2.Location = New System.Drawing.Point(153, -1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(504, 55)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Visible = False
        '
        'pnlPrintSelections
        '
        Me.pnlPrintSelections.Controls.Add(Me.chkPrintChiQ)
        Me.pnlPrintSelections.Controls.Add(Me.chkPrintConcentration)
        Me.pnlPrintSelections.Controls.Add(Me.chkPrintDRFactors)
        Me.pnlPrintSelections.Controls.Add(Me.btnPrintReports)
        Me.pnlPrintSelections.Controls.Add(Me.chkPrintDRSummaries)
        Me.pnlPrintSelections.Controls.Add(Me.chkPrintWeather)
        Me.pnlPrintSelections.Controls.Add(Me.chkPrintGeneral)
        Me.pnlPrintSelections.Controls.Add(Me.chkPrintSynopsis)
        Me.pnlPrintSelections.Location = New System.Drawing.Point(157, 10)
        Me.pnlPrintSelections.Name = "pnlPrintSelections"
        Me.pnlPrintSelections.Size = New System.Drawing.Size(343, 41)
        Me.pnlPrintSelections.TabIndex = 3
        Me.pnlPrintSelections.Visible = False
        '
        'chkPrintChiQ
        '
        Me.chkPrintChiQ.AutoSize = True
        Me.chkPrintChiQ.Location = New System.Drawing.Point(288, 21)
        Me.chkPrintChiQ.Name = "chkPrintChiQ"
        Me.chkPrintChiQ.Size = New System.Drawing.Size(54, 17)
        Me.chkPrintChiQ.TabIndex = 2
        Me.chkPrintChiQ.Tag = "NoValidation"
        Me.chkPrintChiQ.Text = "Chi/Q"
        Me.chkPrintChiQ.UseVisualStyleBackColor = True
        '
        'chkPrintConcentration
        '
        Me.chkPrintConcentration.AutoSize = True
        Me.chkPrintConcentration.Location = New System.Drawing.Point(196, 21)
        Me.chkPrintConcentration.Name = "chkPrintConcentration"
        Me.chkPrintConcentration.Size = New System.Drawing.Size(92, 17)
        Me.chkPrintConcentration.TabIndex = 1
        Me.chkPrintConcentration.Tag = "NoValidation"
        Me.chkPrintConcentration.Text = "Concentration"
        Me.chkPrintConcentration.UseVisualStyleBackColor = True
        '
        'chkPrintDRFactors
        '
        Me.chkPrintDRFactors.AutoSize = True
        Me.chkPrintDRFactors.Location = New System.Drawing.Point(106, 21)
        Me.chkPrintDRFactors.Name = "chkPrintDRFactors"
        Me.chkPrintDRFactors.Size = New System.Drawing.Size(85, 17)
        Me.chkPrintDRFactors.TabIndex = 0
        Me.chkPrintDRFactors.Tag = "NoValidation"
        Me.chkPrintDRFactors.Text = "D/R Factors"
        Me.chkPrintDRFactors.UseVisualStyleBackColor = True
        '
        'btnPrintReports
        '
        Me.btnPrintReports.Location = New System.Drawing.Point(265, 0)
        Me.btnPrintReports.Name = "btnPrintReports"
        Me.btnPrintReports.Size = New System.Drawing.Size(75, 37)
        Me.btnPrintReports.TabIndex = 2
        Me.btnPrintReports.Text = "Print"
        Me.btnPrintReports.UseVisualStyleBackColor = True
        Me.btnPrintReports.Visible = False
        '
        'chkPrintDRSummaries
        '
        Me.chkPrintDRSummaries.AutoSize = True
        Me.chkPrintDRSummaries.Location = New System.Drawing.Point(4, 21)
        Me.chkPrintDRSummaries.Name = "chkPrintDRSummaries"
        Me.chkPrintDRSummaries.Size = New System.Drawing.Size(101, 17)
        Me.chkPrintDRSummaries.TabIndex = 6
        Me.chkPrintDRSummaries.Tag = "NoValidation"
        Me.chkPrintDRSummaries.Text = "D/R Summaries"
        Me.chkPrintDRSummaries.UseVisualStyleBackColor = True
        '
        'chkPrintWeather
        '
        Me.chkPrintWeather.AutoSize = True
        Me.chkPrintWeather.Location = New System.Drawing.Point(196, 3)
        Me.chkPrintWeather.Name = "chkPrintWeather"
        Me.chkPrintWeather.Size = New System.Drawing.Size(67, 17)
        Me.chkPrintWeather.TabIndex = 5
        Me.chkPrintWeather.Tag = "NoValidation"
        Me.chkPrintWeather.Text = "Weather"
        Me.chkPrintWeather.UseVisualStyleBackColor = True
        '
        'chkPrintGeneral
        '
        Me.chkPrintGeneral.AutoSize = True
        Me.chkPrintGeneral.Location = New System.Drawing.Point(106, 3)
        Me.chkPrintGeneral.Name = "chkPrintGeneral"
        Me.chkPrintGeneral.Size = New System.Drawing.Size(63, 17)
        Me.chkPrintGeneral.TabIndex = 4
        Me.chkPrintGeneral.Tag = "NoValidation"
        Me.chkPrintGeneral.Text = "General"
        Me.chkPrintGeneral.UseVisualStyleBackColor = True
        '
        'chkPrintSynopsis
        '
        Me.chkPrintSynopsis.AutoSize = True
        Me.chkPrintSynopsis.Location = New System.Drawing.Point(4, 4)
        Me.chkPrintSynopsis.Name = "chkPrintSynopsis"
        Me.chkPrintSynopsis.Size = New System.Drawing.Size(68, 17)
        Me.chkPrintSynopsis.TabIndex = 3
        Me.chkPrintSynopsis.Tag = "NoValidation"
        Me.chkPrintSynopsis.Text = "Synopsis"
        Me.chkPrintSynopsis.UseVisualStyleBackColor = True
        '
        'radPrintSelected
        '
        Me.radPrintSelected.AutoSize = True
        Me.radPrintSelected.Location = New System.Drawing.Point(87, 31)
        Me.radPrintSelected.Name = "radPrintSelected"
        Me.radPrintSelected.Size = New System.Drawing.Size(67, 17)
        Me.radPrintSelected.TabIndex = 0
        Me.radPrintSelected.Tag = "NoValidation"
        Me.radPrintSelected.Text = "Selected"
        Me.radPrintSelected.UseVisualStyleBackColor = True
        Me.radPrintSelected.Visible = False
        '
        'radPrintCurrent
        '
        Me.radPrintCurrent.AutoSize = True
        Me.radPrintCurrent.Checked = True
        Me.radPrintCurrent.Location = New System.Drawing.Point(87, 14)
        Me.radPrintCurrent.Name = "radPrintCurrent"
        Me.radPrintCurrent.Size = New System.Drawing.Size(59, 17)
        Me.radPrintCurrent.TabIndex = 3
        Me.radPrintCurrent.TabStop = True
        Me.radPrintCurrent.Tag = "NoValidation"
        Me.radPrintCurrent.Text = "Current"
        Me.radPrintCurrent.UseVisualStyleBackColor = True
        Me.radPrintCurrent.Visible = False
        '
        'tabReports
        '
        Me.tabReports.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabReports.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabReports.Controls.Add(Me.syn)
        Me.tabReports.Controls.Add(Me.gen)
        Me.tabReports.Controls.Add(Me.wea)
        Me.tabReports.Controls.Add(Me.sum)
        Me.tabReports.Controls.Add(Me.fac)
        Me.tabReports.Controls.Add(Me.con)
        Me.tabReports.Controls.Add(Me.chi)
        Me.tabReports.Location = New System.Drawing.Point(3, 80)
        Me.tabReports.Name = "tabReports"
        Me.tabReports.SelectedIndex = 0
        Me.tabReports.Size = New System.Drawing.Size(658, 244)
        Me.tabReports.TabIndex = 2
        '
        'syn
        '
        Me.syn.Controls.Add(Me.txtReportSynopsis)
        Me.syn.Location = New System.Drawing.Point(4, 25)
        Me.syn.Name = "syn"
        Me.syn.Size = New System.Drawing.Size(650, 215)
        Me.syn.TabIndex = 0
        Me.syn.Tag = "0"
        Me.syn.Text = "Synopsis"
        Me.syn.UseVisualStyleBackColor = True
        '
        'txtReportSynopsis
        '
        Me.txtReportSynopsis.BackColor = System.Drawing.Color.White
        Me.txtReportSynopsis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReportSynopsis.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportSynopsis.Location = New System.Drawing.Point(0, 0)
        Me.txtReportSynopsis.Name = "txtReportSynopsis"
        Me.txtReportSynopsis.ReadOnly = True
        Me.txtReportSynopsis.Size = New System.Drawing.Size(650, 215)
        Me.txtReportSynopsis.TabIndex = 0
        Me.txtReportSynopsis.Text = ""
        Me.txtReportSynopsis.WordWrap = False
        '
        'gen
        '
        Me.gen.Controls.Add(Me.txtReportGeneral)
        Me.gen.Location = New System.Drawing.Point(4, 25)
        Me.gen.Name = "gen"
        Me.gen.Size = New System.Drawing.Size(650, 215)
        Me.gen.TabIndex = 1
        Me.gen.Tag = "1"
        Me.gen.Text = "General"
        Me.gen.UseVisualStyleBackColor = True
        '
        'txtReportGeneral
        '
        Me.txtReportGeneral.BackColor = System.Drawing.Color.White
        Me.txtReportGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReportGeneral.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportGeneral.Location = New System.Drawing.Point(0, 0)
        Me.txtReportGeneral.Name = "txtReportGeneral"
        Me.txtReportGeneral.ReadOnly = True
        Me.txtReportGeneral.Size = New System.Drawing.Size(650, 215)
        Me.txtReportGeneral.TabIndex = 1
        Me.txtReportGeneral.Text = ""
        Me.txtReportGeneral.WordWrap = False
        '
        'wea
        '
        Me.wea.Controls.Add(Me.txtReportWeather)
        Me.wea.Location = New System.Drawing.Point(4, 25)
        Me.wea.Name = "wea"
        Me.wea.Size = New System.Drawing.Size(650, 215)
        Me.wea.TabIndex = 2
        Me.wea.Tag = "2"
        Me.wea.Text = "Weather"
        Me.wea.UseVisualStyleBackColor = True
        '
        'txtReportWeather
        '
        Me.txtReportWeather.BackColor = System.Drawing.Color.White
        Me.txtReportWeather.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReportWeather.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportWeather.Location = New System.Drawing.Point(0, 0)
        Me.txtReportWeather.Name = "txtReportWeather"
        Me.txtReportWeather.ReadOnly = True
        Me.txtReportWeather.Size = New System.Drawing.Size(650, 215)
        Me.txtReportWeather.TabIndex = 1
        Me.txtReportWeather.Text = ""
        Me.txtReportWeather.WordWrap = False
        '
        'sum
        '
        Me.sum.Controls.Add(Me.txtReportDRSummaries)
        Me.sum.Location = New System.Drawing.Point(4, 25)
        Me.sum.Name = "sum"
        Me.sum.Size = New System.Drawing.Size(650, 215)
        Me.sum.TabIndex = 3
        Me.sum.Tag = "3"
        Me.sum.Text = "D/R Summaries"
        Me.sum.UseVisualStyleBackColor = True
        '
        'txtReportDRSummaries
        '
        Me.txtReportDRSummaries.BackColor = System.Drawing.Color.White
        Me.txtReportDRSummaries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReportDRSummaries.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportDRSummaries.Location = New System.Drawing.Point(0, 0)
        Me.txtReportDRSummaries.Name = "txtReportDRSummaries"
        Me.txtReportDRSummaries.ReadOnly = True
        Me.txtReportDRSummaries.Size = New System.Drawing.Size(650, 215)
        Me.txtReportDRSummaries.TabIndex = 1
        Me.txtReportDRSummaries.Text = ""
        Me.txtReportDRSummaries.WordWrap = False
        '
        'fac
        '
        Me.fac.Controls.Add(Me.txtReportDRFactors)
        Me.fac.Location = New System.Drawing.Point(4, 25)
        Me.fac.Name = "fac"
        Me.fac.Size = New System.Drawing.Size(650, 215)
        Me.fac.TabIndex = 4
        Me.fac.Tag = "4"
        Me.fac.Text = "D/R Factors"
        Me.fac.UseVisualStyleBackColor = True
        '
        'txtReportDRFactors
        '
        Me.txtReportDRFactors.BackColor = System.Drawing.Color.White
        Me.txtReportDRFactors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReportDRFactors.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportDRFactors.Location = New System.Drawing.Point(0, 0)
        Me.txtReportDRFactors.Name = "txtReportDRFactors"
        Me.txtReportDRFactors.ReadOnly = True
        Me.txtReportDRFactors.Size = New System.Drawing.Size(650, 215)
        Me.txtReportDRFactors.TabIndex = 1
        Me.txtReportDRFactors.Text = ""
        Me.txtReportDRFactors.WordWrap = False
        '
        'con
        '
        Me.con.Controls.Add(Me.txtReportConcentration)
        Me.con.Location = New System.Drawing.Point(4, 25)
        Me.con.Name = "con"
        Me.con.Size = New System.Drawing.Size(650, 215)
        Me.con.TabIndex = 5
        Me.con.Tag = "5"
        Me.con.Text = "Concentration"
        Me.con.UseVisualStyleBackColor = True
        '
        'txtReportConcentration
        '
        Me.txtReportConcentration.BackColor = System.Drawing.Color.White
        Me.txtReportConcentration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReportConcentration.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportConcentration.Location = New System.Drawing.Point(0, 0)
        Me.txtReportConcentration.Name = "txtReportConcentration"
        Me.txtReportConcentration.ReadOnly = True
        Me.txtReportConcentration.Size = New System.Drawing.Size(650, 215)
        Me.txtReportConcentration.TabIndex = 1
        Me.txtReportConcentration.Text = ""
        Me.txtReportConcentration.WordWrap = False
        '
        'chi
        '
        Me.chi.Controls.Add(Me.txtReportChiQ)
        Me.chi.Location = New System.Drawing.Point(4, 25)
        Me.chi.Name = "chi"
        Me.chi.Size = New System.Drawing.Size(650, 215)
        Me.chi.TabIndex = 6
        Me.chi.Tag = "6"
        Me.chi.Text = "Chi/Q"
        Me.chi.UseVisualStyleBackColor = True
        '
        'txtReportChiQ
        '
        Me.txtReportChiQ.BackColor = System.Drawing.Color.White
        Me.txtReportChiQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReportChiQ.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportChiQ.Location = New System.Drawing.Point(0, 0)
        Me.txtReportChiQ.Name = "txtReportChiQ"
        Me.txtReportChiQ.ReadOnly = True
        Me.txtReportChiQ.Size = New System.Drawing.Size(650, 215)
        Me.txtReportChiQ.TabIndex = 1
        Me.txtReportChiQ.Text = ""
        Me.txtReportChiQ.WordWrap = False
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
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
        'dlgOpenWindFile
        '
        Me.dlgOpenWindFile.DefaultExt = "wnd"
        Me.dlgOpenWindFile.Filter = "Wind files|*.wnd|All files|*.*"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(16, 374)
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
        Me.SplitContainer1.TabIndex = 5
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
        'reportPrintDialog
        '
        Me.reportPrintDialog.UseEXDialog = True
        '
        'DatasetEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(697, 496)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.tabDataset)
        Me.MinimumSize = New System.Drawing.Size(703, 502)
        Me.Name = "DatasetEdit"
        Me.Text = "Dataset Edit"
        Me.tabDataset.ResumeLayout(False)
        Me.DatasetInfo.ResumeLayout(False)
        Me.DatasetInfo.PerformLayout()
        Me.pnlVersion.ResumeLayout(False)
        Me.pnlVersion.PerformLayout()
        Me.Facility.ResumeLayout(False)
        Me.Facility.PerformLayout()
        Me.Population.ResumeLayout(False)
        Me.Population.PerformLayout()
        CType(Me.nudBuildUpTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPopulationFile.ResumeLayout(False)
        Me.pnlPopulationFile.PerformLayout()
        CType(Me.grdPopulationMidpoints, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Meteorological.ResumeLayout(False)
        Me.Meteorological.PerformLayout()
        Me.Source.ResumeLayout(False)
        Me.Source.PerformLayout()
        CType(Me.grdPlumes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSources, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Agricultural.ResumeLayout(False)
        Me.Agricultural.PerformLayout()
        Me.Nuclides.ResumeLayout(False)
        Me.Nuclides.PerformLayout()
        CType(Me.grdNuclides, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Reports.ResumeLayout(False)
        Me.Reports.PerformLayout()
        Me.grpGenerateAndView.ResumeLayout(False)
        Me.grpGenerateAndView.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlPrintSelections.ResumeLayout(False)
        Me.pnlPrintSelections.PerformLayout()
        Me.tabReports.ResumeLayout(False)
        Me.syn.ResumeLayout(False)
        Me.gen.ResumeLayout(False)
        Me.wea.ResumeLayout(False)
        Me.sum.ResumeLayout(False)
        Me.fac.ResumeLayout(False)
        Me.con.ResumeLayout(False)
        Me.chi.ResumeLayout(False)
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
