Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.msMain = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExportData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportRaw = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportStat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSep3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptionsSerialPort = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptionsSerialPortLabel = New System.Windows.Forms.ToolStripMenuItem
        Me.cboOptionsSerialPorts = New System.Windows.Forms.ToolStripComboBox
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tabsMain = New System.Windows.Forms.TabControl
        Me.tabSubjects = New System.Windows.Forms.TabPage
        Me.scSubExp = New System.Windows.Forms.SplitContainer
        Me.grpSubjects = New System.Windows.Forms.GroupBox
        Me.tsSubjects = New System.Windows.Forms.ToolStrip
        Me.tsbImportSubjects = New System.Windows.Forms.ToolStripButton
        Me.tsbExportSubjects = New System.Windows.Forms.ToolStripButton
        Me.dgvSubjects = New EntryGrid
        Me.colSubjectName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSubjectGroup = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSubjectUnitID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSubjectNotes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dsetMain = New System.Data.DataSet
        Me.dtSubjects = New System.Data.DataTable
        Me.dcolSubjectID = New System.Data.DataColumn
        Me.dcolSubjectName = New System.Data.DataColumn
        Me.dcolSubjectUnitID = New System.Data.DataColumn
        Me.dcolSubjectNotes = New System.Data.DataColumn
        Me.dcolSubjectGroup = New System.Data.DataColumn
        Me.dtExperiments = New System.Data.DataTable
        Me.dcolExperimentID = New System.Data.DataColumn
        Me.dcolExperimentName = New System.Data.DataColumn
        Me.dcolExperimentNotes = New System.Data.DataColumn
        Me.dtData = New System.Data.DataTable
        Me.dcolDataID = New System.Data.DataColumn
        Me.dcolDataSubjectID = New System.Data.DataColumn
        Me.dcolDataExperimentID = New System.Data.DataColumn
        Me.dcolDataTrial = New System.Data.DataColumn
        Me.dcolDataLeft = New System.Data.DataColumn
        Me.dcolDataRight = New System.Data.DataColumn
        Me.dcolDataDatetime = New System.Data.DataColumn
        Me.dcolDataUnitID = New System.Data.DataColumn
        Me.dtRaw = New System.Data.DataTable
        Me.dcolRawID = New System.Data.DataColumn
        Me.dcolRawSubjectID = New System.Data.DataColumn
        Me.dcolRawExperimentID = New System.Data.DataColumn
        Me.dcolRawLeft = New System.Data.DataColumn
        Me.dcolRawRight = New System.Data.DataColumn
        Me.dcolRawDatetime = New System.Data.DataColumn
        Me.dcolRawSample = New System.Data.DataColumn
        Me.grpExperiments = New System.Windows.Forms.GroupBox
        Me.dgvExperiments = New EntryGrid
        Me.colExperimentName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colExperimentNotes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tabSetup = New System.Windows.Forms.TabPage
        Me.grpOperatingMode = New System.Windows.Forms.GroupBox
        Me.optModeAuto = New System.Windows.Forms.RadioButton
        Me.optModeInteractive = New System.Windows.Forms.RadioButton
        Me.optModeAdHoc = New System.Windows.Forms.RadioButton
        Me.grpMeasurementMethod = New System.Windows.Forms.GroupBox
        Me.optMeasurementStreaming = New System.Windows.Forms.RadioButton
        Me.optMeasurementStable = New System.Windows.Forms.RadioButton
        Me.optMeasurementAveraging = New System.Windows.Forms.RadioButton
        Me.grpStable = New System.Windows.Forms.GroupBox
        Me.lblSampleTimeoutLabel = New System.Windows.Forms.Label
        Me.numSampleTimeout = New System.Windows.Forms.NumericUpDown
        Me.lblStableTimeLabel = New System.Windows.Forms.Label
        Me.numStableTime = New System.Windows.Forms.NumericUpDown
        Me.lblThresholdLabel = New System.Windows.Forms.Label
        Me.numStableThreshold = New System.Windows.Forms.NumericUpDown
        Me.grpAutomatic = New System.Windows.Forms.GroupBox
        Me.chkImmediateRetry = New System.Windows.Forms.CheckBox
        Me.lblInterTrialLabel = New System.Windows.Forms.Label
        Me.lblAutoTrialsLabel = New System.Windows.Forms.Label
        Me.numInterTrialInterval = New System.Windows.Forms.NumericUpDown
        Me.numAutoTrials = New System.Windows.Forms.NumericUpDown
        Me.grpInteractive = New System.Windows.Forms.GroupBox
        Me.lblInteractiveTrialsLabel = New System.Windows.Forms.Label
        Me.numInteractiveTrials = New System.Windows.Forms.NumericUpDown
        Me.grpStreaming = New System.Windows.Forms.GroupBox
        Me.lblStreamDurationLabel = New System.Windows.Forms.Label
        Me.numStreamDuration = New System.Windows.Forms.NumericUpDown
        Me.grpAveraging = New System.Windows.Forms.GroupBox
        Me.lblSampleDurationLabel = New System.Windows.Forms.Label
        Me.numAverageDuration = New System.Windows.Forms.NumericUpDown
        Me.tabExecute = New System.Windows.Forms.TabPage
        Me.tabsData = New System.Windows.Forms.TabControl
        Me.tabMeasurements = New System.Windows.Forms.TabPage
        Me.dgvViewData = New System.Windows.Forms.DataGridView
        Me.colViewSubjectName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colViewGroup = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colViewExperimentName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colViewTrial = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colViewLeft = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colViewRight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colViewDatetime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tabRaw = New System.Windows.Forms.TabPage
        Me.dgvViewRaw = New System.Windows.Forms.DataGridView
        Me.colRawSubjectName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRawGroup = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRawExperimentName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRawSample = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRawLeft = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRawRight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRawDatetime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grpExperiment = New System.Windows.Forms.GroupBox
        Me.cmdStart = New System.Windows.Forms.Button
        Me.cmdStop = New System.Windows.Forms.Button
        Me.lblExperimentStatus1 = New System.Windows.Forms.Label
        Me.lblExperimentStatus2 = New System.Windows.Forms.Label
        Me.lblExperimentStatus3 = New System.Windows.Forms.Label
        Me.grpTakeMeasurement = New System.Windows.Forms.GroupBox
        Me.lstSubjects = New System.Windows.Forms.ListBox
        Me.lstExperiments = New System.Windows.Forms.ListBox
        Me.txtGetUnit = New System.Windows.Forms.TextBox
        Me.cmdGetMeasurement = New System.Windows.Forms.Button
        Me.lblSubjectLabel = New System.Windows.Forms.Label
        Me.lblOnUnitLabel = New System.Windows.Forms.Label
        Me.lblExperimentLabel = New System.Windows.Forms.Label
        Me.tabStats = New System.Windows.Forms.TabPage
        Me.dgvStat = New System.Windows.Forms.DataGridView
        Me.colStatSubject = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatGroup = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatExperiment = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatCount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatLeftAvg = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatLeftSD = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatRightAvg = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatRightSD = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.slblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.timerMeasurement = New System.Windows.Forms.Timer(Me.components)
        Me.timerInterval = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ttHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.msMain.SuspendLayout()
        Me.tabsMain.SuspendLayout()
        Me.tabSubjects.SuspendLayout()
        Me.scSubExp.Panel1.SuspendLayout()
        Me.scSubExp.Panel2.SuspendLayout()
        Me.scSubExp.SuspendLayout()
        Me.grpSubjects.SuspendLayout()
        Me.tsSubjects.SuspendLayout()
        CType(Me.dgvSubjects, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsetMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtSubjects, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtExperiments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtRaw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpExperiments.SuspendLayout()
        CType(Me.dgvExperiments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSetup.SuspendLayout()
        Me.grpOperatingMode.SuspendLayout()
        Me.grpMeasurementMethod.SuspendLayout()
        Me.grpStable.SuspendLayout()
        CType(Me.numSampleTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numStableTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numStableThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAutomatic.SuspendLayout()
        CType(Me.numInterTrialInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAutoTrials, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInteractive.SuspendLayout()
        CType(Me.numInteractiveTrials, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStreaming.SuspendLayout()
        CType(Me.numStreamDuration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAveraging.SuspendLayout()
        CType(Me.numAverageDuration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabExecute.SuspendLayout()
        Me.tabsData.SuspendLayout()
        Me.tabMeasurements.SuspendLayout()
        CType(Me.dgvViewData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRaw.SuspendLayout()
        CType(Me.dgvViewRaw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpExperiment.SuspendLayout()
        Me.grpTakeMeasurement.SuspendLayout()
        Me.tabStats.SuspendLayout()
        CType(Me.dgvStat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuOptions, Me.mnuHelp})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(672, 24)
        Me.msMain.TabIndex = 0
        Me.msMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileSep1, Me.mnuFileSave, Me.mnuFileSep2, Me.mnuFileExportData, Me.mnuFileExportRaw, Me.mnuFileExportStat, Me.mnuFileSep3, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources.NewDocumentHS
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.Size = New System.Drawing.Size(171, 22)
        Me.mnuFileNew.Text = "&New"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.openHS
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.Size = New System.Drawing.Size(171, 22)
        Me.mnuFileOpen.Text = "&Open..."
        '
        'mnuFileSep1
        '
        Me.mnuFileSep1.Name = "mnuFileSep1"
        Me.mnuFileSep1.Size = New System.Drawing.Size(168, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Image = My.Resources.Resources.saveHS
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.Size = New System.Drawing.Size(171, 22)
        Me.mnuFileSave.Text = "&Save..."
        '
        'mnuFileSep2
        '
        Me.mnuFileSep2.Name = "mnuFileSep2"
        Me.mnuFileSep2.Size = New System.Drawing.Size(168, 6)
        '
        'mnuFileExportData
        '
        Me.mnuFileExportData.Name = "mnuFileExportData"
        Me.mnuFileExportData.Size = New System.Drawing.Size(171, 22)
        Me.mnuFileExportData.Text = "Export Data..."
        '
        'mnuFileExportRaw
        '
        Me.mnuFileExportRaw.Name = "mnuFileExportRaw"
        Me.mnuFileExportRaw.Size = New System.Drawing.Size(171, 22)
        Me.mnuFileExportRaw.Text = "Export Raw..."
        '
        'mnuFileExportStat
        '
        Me.mnuFileExportStat.Name = "mnuFileExportStat"
        Me.mnuFileExportStat.Size = New System.Drawing.Size(171, 22)
        Me.mnuFileExportStat.Text = "Export Statistics..."
        '
        'mnuFileSep3
        '
        Me.mnuFileSep3.Name = "mnuFileSep3"
        Me.mnuFileSep3.Size = New System.Drawing.Size(168, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(171, 22)
        Me.mnuFileExit.Text = "Exit"
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionsSerialPort})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(61, 20)
        Me.mnuOptions.Text = "Options"
        '
        'mnuOptionsSerialPort
        '
        Me.mnuOptionsSerialPort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionsSerialPortLabel, Me.cboOptionsSerialPorts})
        Me.mnuOptionsSerialPort.Name = "mnuOptionsSerialPort"
        Me.mnuOptionsSerialPort.Size = New System.Drawing.Size(133, 22)
        Me.mnuOptionsSerialPort.Text = "Serial Port"
        '
        'mnuOptionsSerialPortLabel
        '
        Me.mnuOptionsSerialPortLabel.Enabled = False
        Me.mnuOptionsSerialPortLabel.Name = "mnuOptionsSerialPortLabel"
        Me.mnuOptionsSerialPortLabel.Size = New System.Drawing.Size(181, 22)
        Me.mnuOptionsSerialPortLabel.Text = "Serial Port"
        '
        'cboOptionsSerialPorts
        '
        Me.cboOptionsSerialPorts.Name = "cboOptionsSerialPorts"
        Me.cboOptionsSerialPorts.Size = New System.Drawing.Size(121, 21)
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(43, 20)
        Me.mnuHelp.Text = "Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Image = My.Resources.Resources.Help
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Size = New System.Drawing.Size(128, 22)
        Me.mnuHelpContents.Text = "Contents"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(128, 22)
        Me.mnuHelpAbout.Text = "About"
        '
        'tabsMain
        '
        Me.tabsMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabsMain.Controls.Add(Me.tabSubjects)
        Me.tabsMain.Controls.Add(Me.tabSetup)
        Me.tabsMain.Controls.Add(Me.tabExecute)
        Me.tabsMain.Controls.Add(Me.tabStats)
        Me.tabsMain.ItemSize = New System.Drawing.Size(80, 18)
        Me.tabsMain.Location = New System.Drawing.Point(0, 24)
        Me.tabsMain.Name = "tabsMain"
        Me.tabsMain.SelectedIndex = 0
        Me.tabsMain.Size = New System.Drawing.Size(672, 424)
        Me.tabsMain.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabsMain.TabIndex = 1
        '
        'tabSubjects
        '
        Me.tabSubjects.Controls.Add(Me.scSubExp)
        Me.tabSubjects.Location = New System.Drawing.Point(4, 22)
        Me.tabSubjects.Name = "tabSubjects"
        Me.tabSubjects.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSubjects.Size = New System.Drawing.Size(664, 398)
        Me.tabSubjects.TabIndex = 0
        Me.tabSubjects.Text = "Subjects / Experiments"
        Me.tabSubjects.UseVisualStyleBackColor = True
        '
        'scSubExp
        '
        Me.scSubExp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scSubExp.Location = New System.Drawing.Point(3, 3)
        Me.scSubExp.Name = "scSubExp"
        Me.scSubExp.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scSubExp.Panel1
        '
        Me.scSubExp.Panel1.Controls.Add(Me.grpSubjects)
        Me.scSubExp.Panel1MinSize = 100
        '
        'scSubExp.Panel2
        '
        Me.scSubExp.Panel2.Controls.Add(Me.grpExperiments)
        Me.scSubExp.Panel2MinSize = 100
        Me.scSubExp.Size = New System.Drawing.Size(658, 392)
        Me.scSubExp.SplitterDistance = 240
        Me.scSubExp.SplitterWidth = 8
        Me.scSubExp.TabIndex = 3
        '
        'grpSubjects
        '
        Me.grpSubjects.Controls.Add(Me.tsSubjects)
        Me.grpSubjects.Controls.Add(Me.dgvSubjects)
        Me.grpSubjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSubjects.Location = New System.Drawing.Point(0, 0)
        Me.grpSubjects.Name = "grpSubjects"
        Me.grpSubjects.Size = New System.Drawing.Size(658, 240)
        Me.grpSubjects.TabIndex = 1
        Me.grpSubjects.TabStop = False
        Me.grpSubjects.Text = "Subjects"
        Me.ttHelp.SetToolTip(Me.grpSubjects, "Subjects: To add a subject, click the blank row and begin typing")
        '
        'tsSubjects
        '
        Me.tsSubjects.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSubjects.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbImportSubjects, Me.tsbExportSubjects})
        Me.tsSubjects.Location = New System.Drawing.Point(3, 16)
        Me.tsSubjects.Name = "tsSubjects"
        Me.tsSubjects.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsSubjects.Size = New System.Drawing.Size(652, 25)
        Me.tsSubjects.TabIndex = 1
        Me.tsSubjects.Text = "ToolStrip1"
        '
        'tsbImportSubjects
        '
        Me.tsbImportSubjects.Image = My.Resources.Resources.openHS
        Me.tsbImportSubjects.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImportSubjects.Name = "tsbImportSubjects"
        Me.tsbImportSubjects.Size = New System.Drawing.Size(131, 22)
        Me.tsbImportSubjects.Text = "Import Subject List..."
        '
        'tsbExportSubjects
        '
        Me.tsbExportSubjects.Image = My.Resources.Resources.saveHS
        Me.tsbExportSubjects.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExportSubjects.Name = "tsbExportSubjects"
        Me.tsbExportSubjects.Size = New System.Drawing.Size(130, 22)
        Me.tsbExportSubjects.Text = "Export Subject List..."
        '
        'dgvSubjects
        '
        Me.dgvSubjects.AllowUserToDeleteRows = False
        Me.dgvSubjects.AllowUserToResizeColumns = False
        Me.dgvSubjects.AllowUserToResizeRows = False
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvSubjects.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvSubjects.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSubjects.AutoGenerateColumns = False
        Me.dgvSubjects.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSubjects.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSubjectName, Me.colSubjectGroup, Me.colSubjectUnitID, Me.colSubjectNotes})
        Me.dgvSubjects.Location = New System.Drawing.Point(3, 44)
        Me.dgvSubjects.MultiSelect = False
        Me.dgvSubjects.Name = "dgvSubjects"
        Me.dgvSubjects.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSubjects.Size = New System.Drawing.Size(652, 193)
        Me.dgvSubjects.TabIndex = 0
        '
        'colSubjectName
        '
        Me.colSubjectName.DataPropertyName = "Subject_Name"
        Me.colSubjectName.HeaderText = "Subject Name"
        Me.colSubjectName.Name = "colSubjectName"
        '
        'colSubjectGroup
        '
        Me.colSubjectGroup.DataPropertyName = "Group"
        Me.colSubjectGroup.HeaderText = "Group"
        Me.colSubjectGroup.Name = "colSubjectGroup"
        '
        'colSubjectUnitID
        '
        Me.colSubjectUnitID.DataPropertyName = "Unit_ID"
        Me.colSubjectUnitID.HeaderText = "Unit ID"
        Me.colSubjectUnitID.Name = "colSubjectUnitID"
        '
        'colSubjectNotes
        '
        Me.colSubjectNotes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colSubjectNotes.DataPropertyName = "Notes"
        Me.colSubjectNotes.HeaderText = "Notes"
        Me.colSubjectNotes.Name = "colSubjectNotes"
        '
        'dsetMain
        '
        Me.dsetMain.DataSetName = "MainData"
        Me.dsetMain.Relations.AddRange(New System.Data.DataRelation() {New System.Data.DataRelation("ExperimentsData", "Experiments", "Data", New String() {"Experiment_ID"}, New String() {"Experiment_ID"}, False), New System.Data.DataRelation("SubjectsData", "Subjects", "Data", New String() {"Subject_ID"}, New String() {"Subject_ID"}, False), New System.Data.DataRelation("SubjectsRaw", "Subjects", "Raw", New String() {"Subject_ID"}, New String() {"Subject_ID"}, False), New System.Data.DataRelation("ExperimentsRaw", "Experiments", "Raw", New String() {"Experiment_ID"}, New String() {"Experiment_ID"}, False)})
        Me.dsetMain.Tables.AddRange(New System.Data.DataTable() {Me.dtSubjects, Me.dtExperiments, Me.dtData, Me.dtRaw})
        '
        'dtSubjects
        '
        Me.dtSubjects.Columns.AddRange(New System.Data.DataColumn() {Me.dcolSubjectID, Me.dcolSubjectName, Me.dcolSubjectUnitID, Me.dcolSubjectNotes, Me.dcolSubjectGroup})
        Me.dtSubjects.Constraints.AddRange(New System.Data.Constraint() {New System.Data.UniqueConstraint("Constraint1", New String() {"Subject_ID"}, True), New System.Data.UniqueConstraint("Constraint2", New String() {"Subject_Name"}, False)})
        Me.dtSubjects.PrimaryKey = New System.Data.DataColumn() {Me.dcolSubjectID}
        Me.dtSubjects.TableName = "Subjects"
        '
        'dcolSubjectID
        '
        Me.dcolSubjectID.AllowDBNull = False
        Me.dcolSubjectID.AutoIncrement = True
        Me.dcolSubjectID.AutoIncrementSeed = 1
        Me.dcolSubjectID.ColumnName = "Subject_ID"
        Me.dcolSubjectID.DataType = GetType(Short)
        Me.dcolSubjectID.ReadOnly = True
        '
        'dcolSubjectName
        '
        Me.dcolSubjectName.ColumnName = "Subject_Name"
        '
        'dcolSubjectUnitID
        '
        Me.dcolSubjectUnitID.ColumnName = "Unit_ID"
        Me.dcolSubjectUnitID.DataType = GetType(Short)
        Me.dcolSubjectUnitID.DefaultValue = CType(1, Short)
        '
        'dcolSubjectNotes
        '
        Me.dcolSubjectNotes.ColumnName = "Notes"
        '
        'dcolSubjectGroup
        '
        Me.dcolSubjectGroup.ColumnName = "Group"
        '
        'dtExperiments
        '
        Me.dtExperiments.Columns.AddRange(New System.Data.DataColumn() {Me.dcolExperimentID, Me.dcolExperimentName, Me.dcolExperimentNotes})
        Me.dtExperiments.Constraints.AddRange(New System.Data.Constraint() {New System.Data.UniqueConstraint("Constraint1", New String() {"Experiment_ID"}, True)})
        Me.dtExperiments.PrimaryKey = New System.Data.DataColumn() {Me.dcolExperimentID}
        Me.dtExperiments.TableName = "Experiments"
        '
        'dcolExperimentID
        '
        Me.dcolExperimentID.AllowDBNull = False
        Me.dcolExperimentID.AutoIncrement = True
        Me.dcolExperimentID.AutoIncrementSeed = 1
        Me.dcolExperimentID.ColumnName = "Experiment_ID"
        Me.dcolExperimentID.DataType = GetType(Short)
        '
        'dcolExperimentName
        '
        Me.dcolExperimentName.ColumnName = "Experiment_Name"
        '
        'dcolExperimentNotes
        '
        Me.dcolExperimentNotes.ColumnName = "Notes"
        '
        'dtData
        '
        Me.dtData.Columns.AddRange(New System.Data.DataColumn() {Me.dcolDataID, Me.dcolDataSubjectID, Me.dcolDataExperimentID, Me.dcolDataTrial, Me.dcolDataLeft, Me.dcolDataRight, Me.dcolDataDatetime, Me.dcolDataUnitID})
        Me.dtData.Constraints.AddRange(New System.Data.Constraint() {New System.Data.UniqueConstraint("Constraint1", New String() {"Data_ID"}, True), New System.Data.ForeignKeyConstraint("SubjectsData", "Subjects", New String() {"Subject_ID"}, New String() {"Subject_ID"}, System.Data.AcceptRejectRule.None, System.Data.Rule.Cascade, System.Data.Rule.Cascade), New System.Data.ForeignKeyConstraint("ExperimentsData", "Experiments", New String() {"Experiment_ID"}, New String() {"Experiment_ID"}, System.Data.AcceptRejectRule.None, System.Data.Rule.Cascade, System.Data.Rule.Cascade)})
        Me.dtData.PrimaryKey = New System.Data.DataColumn() {Me.dcolDataID}
        Me.dtData.TableName = "Data"
        '
        'dcolDataID
        '
        Me.dcolDataID.AllowDBNull = False
        Me.dcolDataID.AutoIncrement = True
        Me.dcolDataID.AutoIncrementSeed = 1
        Me.dcolDataID.ColumnName = "Data_ID"
        Me.dcolDataID.DataType = GetType(Short)
        '
        'dcolDataSubjectID
        '
        Me.dcolDataSubjectID.ColumnName = "Subject_ID"
        Me.dcolDataSubjectID.DataType = GetType(Short)
        '
        'dcolDataExperimentID
        '
        Me.dcolDataExperimentID.ColumnName = "Experiment_ID"
        Me.dcolDataExperimentID.DataType = GetType(Short)
        '
        'dcolDataTrial
        '
        Me.dcolDataTrial.ColumnName = "Trial"
        Me.dcolDataTrial.DataType = GetType(Short)
        '
        'dcolDataLeft
        '
        Me.dcolDataLeft.ColumnName = "Left"
        Me.dcolDataLeft.DataType = GetType(Double)
        '
        'dcolDataRight
        '
        Me.dcolDataRight.ColumnName = "Right"
        Me.dcolDataRight.DataType = GetType(Double)
        '
        'dcolDataDatetime
        '
        Me.dcolDataDatetime.ColumnName = "DateTime"
        Me.dcolDataDatetime.DataType = GetType(Date)
        '
        'dcolDataUnitID
        '
        Me.dcolDataUnitID.ColumnName = "Unit_ID"
        Me.dcolDataUnitID.DataType = GetType(Short)
        Me.dcolDataUnitID.DefaultValue = CType(1, Short)
        '
        'dtRaw
        '
        Me.dtRaw.Columns.AddRange(New System.Data.DataColumn() {Me.dcolRawID, Me.dcolRawSubjectID, Me.dcolRawExperimentID, Me.dcolRawLeft, Me.dcolRawRight, Me.dcolRawDatetime, Me.dcolRawSample})
        Me.dtRaw.Constraints.AddRange(New System.Data.Constraint() {New System.Data.UniqueConstraint("Constraint1", New String() {"ID"}, True), New System.Data.ForeignKeyConstraint("SubjectsRaw", "Subjects", New String() {"Subject_ID"}, New String() {"Subject_ID"}, System.Data.AcceptRejectRule.None, System.Data.Rule.Cascade, System.Data.Rule.Cascade), New System.Data.ForeignKeyConstraint("ExperimentsRaw", "Experiments", New String() {"Experiment_ID"}, New String() {"Experiment_ID"}, System.Data.AcceptRejectRule.None, System.Data.Rule.Cascade, System.Data.Rule.Cascade)})
        Me.dtRaw.PrimaryKey = New System.Data.DataColumn() {Me.dcolRawID}
        Me.dtRaw.TableName = "Raw"
        '
        'dcolRawID
        '
        Me.dcolRawID.AllowDBNull = False
        Me.dcolRawID.AutoIncrement = True
        Me.dcolRawID.AutoIncrementSeed = 1
        Me.dcolRawID.ColumnName = "ID"
        Me.dcolRawID.DataType = GetType(Short)
        Me.dcolRawID.ReadOnly = True
        '
        'dcolRawSubjectID
        '
        Me.dcolRawSubjectID.Caption = "Subject ID"
        Me.dcolRawSubjectID.ColumnName = "Subject_ID"
        Me.dcolRawSubjectID.DataType = GetType(Short)
        '
        'dcolRawExperimentID
        '
        Me.dcolRawExperimentID.Caption = "Experiment ID"
        Me.dcolRawExperimentID.ColumnName = "Experiment_ID"
        Me.dcolRawExperimentID.DataType = GetType(Short)
        '
        'dcolRawLeft
        '
        Me.dcolRawLeft.ColumnName = "Left"
        Me.dcolRawLeft.DataType = GetType(Double)
        '
        'dcolRawRight
        '
        Me.dcolRawRight.ColumnName = "Right"
        Me.dcolRawRight.DataType = GetType(Double)
        '
        'dcolRawDatetime
        '
        Me.dcolRawDatetime.Caption = "Date/Time"
        Me.dcolRawDatetime.ColumnName = "Datetime"
        Me.dcolRawDatetime.DataType = GetType(Date)
        '
        'dcolRawSample
        '
        Me.dcolRawSample.ColumnName = "Sample"
        Me.dcolRawSample.DataType = GetType(Short)
        CType(Me.dsetMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtSubjects, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtExperiments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtRaw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dgvSubjects.DataMember = "Subjects"
        Me.dgvSubjects.DataSource = Me.dsetMain
        '
        'grpExperiments
        '
        Me.grpExperiments.Controls.Add(Me.dgvExperiments)
        Me.grpExperiments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpExperiments.Location = New System.Drawing.Point(0, 0)
        Me.grpExperiments.Name = "grpExperiments"
        Me.grpExperiments.Size = New System.Drawing.Size(658, 144)
        Me.grpExperiments.TabIndex = 2
        Me.grpExperiments.TabStop = False
        Me.grpExperiments.Text = "Experiments"
        Me.ttHelp.SetToolTip(Me.grpExperiments, "Experiments: To add a new experiment,click the blank row and begin typing")
        '
        'dgvExperiments
        '
        Me.dgvExperiments.AllowUserToDeleteRows = False
        Me.dgvExperiments.AllowUserToResizeColumns = False
        Me.dgvExperiments.AllowUserToResizeRows = False
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvExperiments.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.dgvExperiments.AutoGenerateColumns = False
        Me.dgvExperiments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExperiments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colExperimentName, Me.colExperimentNotes})
        Me.dgvExperiments.DataMember = "Experiments"
        Me.dgvExperiments.DataSource = Me.dsetMain
        Me.dgvExperiments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvExperiments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvExperiments.Location = New System.Drawing.Point(3, 16)
        Me.dgvExperiments.MultiSelect = False
        Me.dgvExperiments.Name = "dgvExperiments"
        Me.dgvExperiments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvExperiments.Size = New System.Drawing.Size(652, 125)
        Me.dgvExperiments.TabIndex = 0
        '
        'colExperimentName
        '
        Me.colExperimentName.DataPropertyName = "Experiment_Name"
        Me.colExperimentName.HeaderText = "Experiment Name"
        Me.colExperimentName.Name = "colExperimentName"
        Me.colExperimentName.Width = 106
        '
        'colExperimentNotes
        '
        Me.colExperimentNotes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colExperimentNotes.DataPropertyName = "Notes"
        Me.colExperimentNotes.HeaderText = "Notes"
        Me.colExperimentNotes.Name = "colExperimentNotes"
        '
        'tabSetup
        '
        Me.tabSetup.Controls.Add(Me.grpOperatingMode)
        Me.tabSetup.Controls.Add(Me.grpMeasurementMethod)
        Me.tabSetup.Controls.Add(Me.grpStable)
        Me.tabSetup.Controls.Add(Me.grpAutomatic)
        Me.tabSetup.Controls.Add(Me.grpInteractive)
        Me.tabSetup.Controls.Add(Me.grpStreaming)
        Me.tabSetup.Controls.Add(Me.grpAveraging)
        Me.tabSetup.Location = New System.Drawing.Point(4, 22)
        Me.tabSetup.Name = "tabSetup"
        Me.tabSetup.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSetup.Size = New System.Drawing.Size(664, 398)
        Me.tabSetup.TabIndex = 1
        Me.tabSetup.Text = "Setup"
        Me.tabSetup.UseVisualStyleBackColor = True
        '
        'grpOperatingMode
        '
        Me.grpOperatingMode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.grpOperatingMode.Controls.Add(Me.optModeAuto)
        Me.grpOperatingMode.Controls.Add(Me.optModeInteractive)
        Me.grpOperatingMode.Controls.Add(Me.optModeAdHoc)
        Me.grpOperatingMode.Location = New System.Drawing.Point(335, 54)
        Me.grpOperatingMode.Name = "grpOperatingMode"
        Me.grpOperatingMode.Size = New System.Drawing.Size(200, 88)
        Me.grpOperatingMode.TabIndex = 2
        Me.grpOperatingMode.TabStop = False
        Me.grpOperatingMode.Text = "Operating Mode"
        '
        'optModeAuto
        '
        Me.optModeAuto.AutoSize = True
        Me.optModeAuto.Location = New System.Drawing.Point(49, 65)
        Me.optModeAuto.Name = "optModeAuto"
        Me.optModeAuto.Size = New System.Drawing.Size(96, 17)
        Me.optModeAuto.TabIndex = 4
        Me.optModeAuto.TabStop = True
        Me.optModeAuto.Text = "Fully Automatic"
        Me.ttHelp.SetToolTip(Me.optModeAuto, "Fully Automatic: The software initiates all measurements from the PC at the give" & _
                "n intervals")
        Me.optModeAuto.UseVisualStyleBackColor = True
        '
        'optModeInteractive
        '
        Me.optModeInteractive.AutoSize = True
        Me.optModeInteractive.Location = New System.Drawing.Point(49, 42)
        Me.optModeInteractive.Name = "optModeInteractive"
        Me.optModeInteractive.Size = New System.Drawing.Size(103, 17)
        Me.optModeInteractive.TabIndex = 3
        Me.optModeInteractive.TabStop = True
        Me.optModeInteractive.Text = "Fixed Interactive"
        Me.ttHelp.SetToolTip(Me.optModeInteractive, "Fixed Interactive: A fixed number of measurements are user initiated at the unit " & _
                "or the PC")
        Me.optModeInteractive.UseVisualStyleBackColor = True
        '
        'optModeAdHoc
        '
        Me.optModeAdHoc.AutoSize = True
        Me.optModeAdHoc.Location = New System.Drawing.Point(49, 19)
        Me.optModeAdHoc.Name = "optModeAdHoc"
        Me.optModeAdHoc.Size = New System.Drawing.Size(61, 17)
        Me.optModeAdHoc.TabIndex = 2
        Me.optModeAdHoc.TabStop = True
        Me.optModeAdHoc.Text = "Ad Hoc"
        Me.ttHelp.SetToolTip(Me.optModeAdHoc, "Ad Hoc: Measurements can be initiated by the unit or the PC at any time and in an" & _
                "y order")
        Me.optModeAdHoc.UseVisualStyleBackColor = True
        '
        'grpMeasurementMethod
        '
        Me.grpMeasurementMethod.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.grpMeasurementMethod.Controls.Add(Me.optMeasurementStreaming)
        Me.grpMeasurementMethod.Controls.Add(Me.optMeasurementStable)
        Me.grpMeasurementMethod.Controls.Add(Me.optMeasurementAveraging)
        Me.grpMeasurementMethod.Location = New System.Drawing.Point(129, 54)
        Me.grpMeasurementMethod.Name = "grpMeasurementMethod"
        Me.grpMeasurementMethod.Size = New System.Drawing.Size(200, 88)
        Me.grpMeasurementMethod.TabIndex = 1
        Me.grpMeasurementMethod.TabStop = False
        Me.grpMeasurementMethod.Text = "Measurement Method"
        '
        'optMeasurementStreaming
        '
        Me.optMeasurementStreaming.AutoSize = True
        Me.optMeasurementStreaming.Location = New System.Drawing.Point(64, 65)
        Me.optMeasurementStreaming.Name = "optMeasurementStreaming"
        Me.optMeasurementStreaming.Size = New System.Drawing.Size(72, 17)
        Me.optMeasurementStreaming.TabIndex = 1
        Me.optMeasurementStreaming.TabStop = True
        Me.optMeasurementStreaming.Text = "Streaming"
        Me.ttHelp.SetToolTip(Me.optMeasurementStreaming, "Streaming: Samples are streamed to the PC at a rate of about 20Hz for the given " & _
                "duration")
        Me.optMeasurementStreaming.UseVisualStyleBackColor = True
        '
        'optMeasurementStable
        '
        Me.optMeasurementStable.AutoSize = True
        Me.optMeasurementStable.Location = New System.Drawing.Point(64, 42)
        Me.optMeasurementStable.Name = "optMeasurementStable"
        Me.optMeasurementStable.Size = New System.Drawing.Size(55, 17)
        Me.optMeasurementStable.TabIndex = 1
        Me.optMeasurementStable.TabStop = True
        Me.optMeasurementStable.Text = "Stable"
        Me.ttHelp.SetToolTip(Me.optMeasurementStable, "Stable: Measurements are taken when the animal remains still for given period of" & _
                " time")
        Me.optMeasurementStable.UseVisualStyleBackColor = True
        '
        'optMeasurementAveraging
        '
        Me.optMeasurementAveraging.AutoSize = True
        Me.optMeasurementAveraging.Location = New System.Drawing.Point(64, 19)
        Me.optMeasurementAveraging.Name = "optMeasurementAveraging"
        Me.optMeasurementAveraging.Size = New System.Drawing.Size(73, 17)
        Me.optMeasurementAveraging.TabIndex = 0
        Me.optMeasurementAveraging.TabStop = True
        Me.optMeasurementAveraging.Text = "Averaging"
        Me.ttHelp.SetToolTip(Me.optMeasurementAveraging, "Averaging: Measurements are taken as an average over the course of the given dura" & _
                "tion")
        Me.optMeasurementAveraging.UseVisualStyleBackColor = True
        '
        'grpStable
        '
        Me.grpStable.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.grpStable.Controls.Add(Me.lblSampleTimeoutLabel)
        Me.grpStable.Controls.Add(Me.numSampleTimeout)
        Me.grpStable.Controls.Add(Me.lblStableTimeLabel)
        Me.grpStable.Controls.Add(Me.numStableTime)
        Me.grpStable.Controls.Add(Me.lblThresholdLabel)
        Me.grpStable.Controls.Add(Me.numStableThreshold)
        Me.grpStable.Location = New System.Drawing.Point(129, 196)
        Me.grpStable.Name = "grpStable"
        Me.grpStable.Size = New System.Drawing.Size(200, 97)
        Me.grpStable.TabIndex = 0
        Me.grpStable.TabStop = False
        Me.grpStable.Text = "Stable Settings"
        '
        'lblSampleTimeoutLabel
        '
        Me.lblSampleTimeoutLabel.AutoSize = True
        Me.lblSampleTimeoutLabel.Location = New System.Drawing.Point(20, 73)
        Me.lblSampleTimeoutLabel.Name = "lblSampleTimeoutLabel"
        Me.lblSampleTimeoutLabel.Size = New System.Drawing.Size(97, 13)
        Me.lblSampleTimeoutLabel.TabIndex = 7
        Me.lblSampleTimeoutLabel.Text = "Sample Timeout (s)"
        Me.ttHelp.SetToolTip(Me.lblSampleTimeoutLabel, "Sample Timeout (s): The longest amount of time the unit will wait for the animal " & _
                "to stabilize before invalidating the measurement")
        '
        'numSampleTimeout
        '
        Me.numSampleTimeout.Location = New System.Drawing.Point(123, 71)
        Me.numSampleTimeout.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numSampleTimeout.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numSampleTimeout.Name = "numSampleTimeout"
        Me.numSampleTimeout.Size = New System.Drawing.Size(58, 20)
        Me.numSampleTimeout.TabIndex = 6
        Me.numSampleTimeout.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblStableTimeLabel
        '
        Me.lblStableTimeLabel.AutoSize = True
        Me.lblStableTimeLabel.Location = New System.Drawing.Point(40, 47)
        Me.lblStableTimeLabel.Name = "lblStableTimeLabel"
        Me.lblStableTimeLabel.Size = New System.Drawing.Size(77, 13)
        Me.lblStableTimeLabel.TabIndex = 5
        Me.lblStableTimeLabel.Text = "Stable Time (s)"
        Me.ttHelp.SetToolTip(Me.lblStableTimeLabel, "Stable Time (s): The period of time the subject has to remain stable before the m" & _
                "easurement is considered valid")
        '
        'numStableTime
        '
        Me.numStableTime.DecimalPlaces = 1
        Me.numStableTime.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numStableTime.Location = New System.Drawing.Point(123, 45)
        Me.numStableTime.Maximum = New Decimal(New Integer() {255, 0, 0, 65536})
        Me.numStableTime.Minimum = New Decimal(New Integer() {2, 0, 0, 65536})
        Me.numStableTime.Name = "numStableTime"
        Me.numStableTime.Size = New System.Drawing.Size(58, 20)
        Me.numStableTime.TabIndex = 4
        Me.numStableTime.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lblThresholdLabel
        '
        Me.lblThresholdLabel.AutoSize = True
        Me.lblThresholdLabel.Location = New System.Drawing.Point(48, 21)
        Me.lblThresholdLabel.Name = "lblThresholdLabel"
        Me.lblThresholdLabel.Size = New System.Drawing.Size(69, 13)
        Me.lblThresholdLabel.TabIndex = 3
        Me.lblThresholdLabel.Text = "Threshold (g)"
        Me.ttHelp.SetToolTip(Me.lblThresholdLabel, "Threshold (g): The maximum deviation a measurement can deviate and still be consi" & _
                "dered a valid Stable measurement")
        '
        'numStableThreshold
        '
        Me.numStableThreshold.Location = New System.Drawing.Point(123, 19)
        Me.numStableThreshold.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numStableThreshold.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numStableThreshold.Name = "numStableThreshold"
        Me.numStableThreshold.Size = New System.Drawing.Size(58, 20)
        Me.numStableThreshold.TabIndex = 2
        Me.numStableThreshold.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'grpAutomatic
        '
        Me.grpAutomatic.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.grpAutomatic.Controls.Add(Me.chkImmediateRetry)
        Me.grpAutomatic.Controls.Add(Me.lblInterTrialLabel)
        Me.grpAutomatic.Controls.Add(Me.lblAutoTrialsLabel)
        Me.grpAutomatic.Controls.Add(Me.numInterTrialInterval)
        Me.grpAutomatic.Controls.Add(Me.numAutoTrials)
        Me.grpAutomatic.Location = New System.Drawing.Point(335, 196)
        Me.grpAutomatic.Name = "grpAutomatic"
        Me.grpAutomatic.Size = New System.Drawing.Size(200, 97)
        Me.grpAutomatic.TabIndex = 0
        Me.grpAutomatic.TabStop = False
        Me.grpAutomatic.Text = "Fully Automatic Settings"
        '
        'chkImmediateRetry
        '
        Me.chkImmediateRetry.AutoSize = True
        Me.chkImmediateRetry.Location = New System.Drawing.Point(15, 71)
        Me.chkImmediateRetry.Name = "chkImmediateRetry"
        Me.chkImmediateRetry.Size = New System.Drawing.Size(170, 17)
        Me.chkImmediateRetry.TabIndex = 2
        Me.chkImmediateRetry.Text = "Immediate Retries on Unstable"
        Me.ttHelp.SetToolTip(Me.chkImmediateRetry, "Immediate Retries on Unstable: Forces the software to initiate another measureme" & _
                "nt if a Stable one fails")
        Me.chkImmediateRetry.UseVisualStyleBackColor = True
        '
        'lblInterTrialLabel
        '
        Me.lblInterTrialLabel.AutoSize = True
        Me.lblInterTrialLabel.Location = New System.Drawing.Point(17, 47)
        Me.lblInterTrialLabel.Name = "lblInterTrialLabel"
        Me.lblInterTrialLabel.Size = New System.Drawing.Size(103, 13)
        Me.lblInterTrialLabel.TabIndex = 1
        Me.lblInterTrialLabel.Text = "Inter-Trial Interval (s)"
        Me.ttHelp.SetToolTip(Me.lblInterTrialLabel, "Inter-Trial Interval (s): The amount of time that passes between the end of one m" & _
                "easurement and the start of the next")
        '
        'lblAutoTrialsLabel
        '
        Me.lblAutoTrialsLabel.AutoSize = True
        Me.lblAutoTrialsLabel.Location = New System.Drawing.Point(88, 21)
        Me.lblAutoTrialsLabel.Name = "lblAutoTrialsLabel"
        Me.lblAutoTrialsLabel.Size = New System.Drawing.Size(32, 13)
        Me.lblAutoTrialsLabel.TabIndex = 1
        Me.lblAutoTrialsLabel.Text = "Trials"
        Me.ttHelp.SetToolTip(Me.lblAutoTrialsLabel, "Trials: The number of measurements taken from each subject for the selected exper" & _
                "iment")
        '
        'numInterTrialInterval
        '
        Me.numInterTrialInterval.Location = New System.Drawing.Point(126, 45)
        Me.numInterTrialInterval.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.numInterTrialInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numInterTrialInterval.Name = "numInterTrialInterval"
        Me.numInterTrialInterval.Size = New System.Drawing.Size(58, 20)
        Me.numInterTrialInterval.TabIndex = 0
        Me.numInterTrialInterval.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'numAutoTrials
        '
        Me.numAutoTrials.Location = New System.Drawing.Point(126, 19)
        Me.numAutoTrials.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numAutoTrials.Name = "numAutoTrials"
        Me.numAutoTrials.Size = New System.Drawing.Size(58, 20)
        Me.numAutoTrials.TabIndex = 0
        Me.numAutoTrials.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'grpInteractive
        '
        Me.grpInteractive.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.grpInteractive.Controls.Add(Me.lblInteractiveTrialsLabel)
        Me.grpInteractive.Controls.Add(Me.numInteractiveTrials)
        Me.grpInteractive.Location = New System.Drawing.Point(335, 148)
        Me.grpInteractive.Name = "grpInteractive"
        Me.grpInteractive.Size = New System.Drawing.Size(200, 45)
        Me.grpInteractive.TabIndex = 0
        Me.grpInteractive.TabStop = False
        Me.grpInteractive.Text = "Fixed Iteractive Settings"
        '
        'lblInteractiveTrialsLabel
        '
        Me.lblInteractiveTrialsLabel.AutoSize = True
        Me.lblInteractiveTrialsLabel.Location = New System.Drawing.Point(52, 21)
        Me.lblInteractiveTrialsLabel.Name = "lblInteractiveTrialsLabel"
        Me.lblInteractiveTrialsLabel.Size = New System.Drawing.Size(32, 13)
        Me.lblInteractiveTrialsLabel.TabIndex = 1
        Me.lblInteractiveTrialsLabel.Text = "Trials"
        Me.ttHelp.SetToolTip(Me.lblInteractiveTrialsLabel, "Trials: The number of measurements taken from each subject for the selected exper" & _
                "iment")
        '
        'numInteractiveTrials
        '
        Me.numInteractiveTrials.Location = New System.Drawing.Point(90, 19)
        Me.numInteractiveTrials.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numInteractiveTrials.Name = "numInteractiveTrials"
        Me.numInteractiveTrials.Size = New System.Drawing.Size(58, 20)
        Me.numInteractiveTrials.TabIndex = 0
        Me.numInteractiveTrials.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'grpStreaming
        '
        Me.grpStreaming.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.grpStreaming.Controls.Add(Me.lblStreamDurationLabel)
        Me.grpStreaming.Controls.Add(Me.numStreamDuration)
        Me.grpStreaming.Location = New System.Drawing.Point(129, 299)
        Me.grpStreaming.Name = "grpStreaming"
        Me.grpStreaming.Size = New System.Drawing.Size(200, 45)
        Me.grpStreaming.TabIndex = 0
        Me.grpStreaming.TabStop = False
        Me.grpStreaming.Text = "Streaming Settings"
        '
        'lblStreamDurationLabel
        '
        Me.lblStreamDurationLabel.AutoSize = True
        Me.lblStreamDurationLabel.Location = New System.Drawing.Point(19, 21)
        Me.lblStreamDurationLabel.Name = "lblStreamDurationLabel"
        Me.lblStreamDurationLabel.Size = New System.Drawing.Size(97, 13)
        Me.lblStreamDurationLabel.TabIndex = 1
        Me.lblStreamDurationLabel.Text = "Stream Duration (s)"
        Me.ttHelp.SetToolTip(Me.lblStreamDurationLabel, "Stream Duration (s): The amount of time samples are streamed when a measurement " & _
                "is initiated")
        '
        'numStreamDuration
        '
        Me.numStreamDuration.Location = New System.Drawing.Point(124, 19)
        Me.numStreamDuration.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numStreamDuration.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numStreamDuration.Name = "numStreamDuration"
        Me.numStreamDuration.Size = New System.Drawing.Size(58, 20)
        Me.numStreamDuration.TabIndex = 0
        Me.numStreamDuration.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'grpAveraging
        '
        Me.grpAveraging.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.grpAveraging.Controls.Add(Me.lblSampleDurationLabel)
        Me.grpAveraging.Controls.Add(Me.numAverageDuration)
        Me.grpAveraging.Location = New System.Drawing.Point(129, 148)
        Me.grpAveraging.Name = "grpAveraging"
        Me.grpAveraging.Size = New System.Drawing.Size(200, 45)
        Me.grpAveraging.TabIndex = 0
        Me.grpAveraging.TabStop = False
        Me.grpAveraging.Text = "Averaging Settings"
        '
        'lblSampleDurationLabel
        '
        Me.lblSampleDurationLabel.AutoSize = True
        Me.lblSampleDurationLabel.Location = New System.Drawing.Point(19, 21)
        Me.lblSampleDurationLabel.Name = "lblSampleDurationLabel"
        Me.lblSampleDurationLabel.Size = New System.Drawing.Size(99, 13)
        Me.lblSampleDurationLabel.TabIndex = 1
        Me.lblSampleDurationLabel.Text = "Sample Duration (s)"
        Me.ttHelp.SetToolTip(Me.lblSampleDurationLabel, "Sample Duration (s): The amount of time to sample for the Average measurement")
        '
        'numAverageDuration
        '
        Me.numAverageDuration.Location = New System.Drawing.Point(124, 19)
        Me.numAverageDuration.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numAverageDuration.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numAverageDuration.Name = "numAverageDuration"
        Me.numAverageDuration.Size = New System.Drawing.Size(58, 20)
        Me.numAverageDuration.TabIndex = 0
        Me.numAverageDuration.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'tabExecute
        '
        Me.tabExecute.Controls.Add(Me.tabsData)
        Me.tabExecute.Controls.Add(Me.grpExperiment)
        Me.tabExecute.Controls.Add(Me.grpTakeMeasurement)
        Me.tabExecute.Location = New System.Drawing.Point(4, 22)
        Me.tabExecute.Name = "tabExecute"
        Me.tabExecute.Padding = New System.Windows.Forms.Padding(3)
        Me.tabExecute.Size = New System.Drawing.Size(664, 398)
        Me.tabExecute.TabIndex = 2
        Me.tabExecute.Text = "Execute"
        Me.tabExecute.UseVisualStyleBackColor = True
        '
        'tabsData
        '
        Me.tabsData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabsData.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabsData.Controls.Add(Me.tabMeasurements)
        Me.tabsData.Controls.Add(Me.tabRaw)
        Me.tabsData.Location = New System.Drawing.Point(8, 132)
        Me.tabsData.Name = "tabsData"
        Me.tabsData.SelectedIndex = 0
        Me.tabsData.Size = New System.Drawing.Size(648, 260)
        Me.tabsData.TabIndex = 7
        '
        'tabMeasurements
        '
        Me.tabMeasurements.Controls.Add(Me.dgvViewData)
        Me.tabMeasurements.Location = New System.Drawing.Point(4, 25)
        Me.tabMeasurements.Name = "tabMeasurements"
        Me.tabMeasurements.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMeasurements.Size = New System.Drawing.Size(640, 231)
        Me.tabMeasurements.TabIndex = 0
        Me.tabMeasurements.Text = "Measurements"
        Me.tabMeasurements.UseVisualStyleBackColor = True
        '
        'dgvViewData
        '
        Me.dgvViewData.AllowUserToAddRows = False
        Me.dgvViewData.AllowUserToDeleteRows = False
        Me.dgvViewData.AllowUserToResizeColumns = False
        Me.dgvViewData.AllowUserToResizeRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvViewData.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvViewData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvViewData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvViewData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colViewSubjectName, Me.colViewGroup, Me.colViewExperimentName, Me.colViewTrial, Me.colViewLeft, Me.colViewRight, Me.colViewDatetime})
        Me.dgvViewData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvViewData.Location = New System.Drawing.Point(3, 3)
        Me.dgvViewData.MultiSelect = False
        Me.dgvViewData.Name = "dgvViewData"
        Me.dgvViewData.ReadOnly = True
        Me.dgvViewData.RowHeadersVisible = False
        Me.dgvViewData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvViewData.Size = New System.Drawing.Size(634, 225)
        Me.dgvViewData.TabIndex = 1
        '
        'colViewSubjectName
        '
        Me.colViewSubjectName.Frozen = True
        Me.colViewSubjectName.HeaderText = "Subject"
        Me.colViewSubjectName.Name = "colViewSubjectName"
        Me.colViewSubjectName.ReadOnly = True
        Me.colViewSubjectName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colViewSubjectName.Width = 49
        '
        'colViewGroup
        '
        Me.colViewGroup.Frozen = True
        Me.colViewGroup.HeaderText = "Group"
        Me.colViewGroup.Name = "colViewGroup"
        Me.colViewGroup.ReadOnly = True
        Me.colViewGroup.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colViewGroup.Width = 42
        '
        'colViewExperimentName
        '
        Me.colViewExperimentName.Frozen = True
        Me.colViewExperimentName.HeaderText = "Experiment"
        Me.colViewExperimentName.Name = "colViewExperimentName"
        Me.colViewExperimentName.ReadOnly = True
        Me.colViewExperimentName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colViewExperimentName.Width = 65
        '
        'colViewTrial
        '
        Me.colViewTrial.HeaderText = "Trial #"
        Me.colViewTrial.Name = "colViewTrial"
        Me.colViewTrial.ReadOnly = True
        Me.colViewTrial.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colViewTrial.Width = 43
        '
        'colViewLeft
        '
        Me.colViewLeft.HeaderText = "Left (g)"
        Me.colViewLeft.Name = "colViewLeft"
        Me.colViewLeft.ReadOnly = True
        Me.colViewLeft.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colViewLeft.Width = 46
        '
        'colViewRight
        '
        Me.colViewRight.HeaderText = "Right (g)"
        Me.colViewRight.Name = "colViewRight"
        Me.colViewRight.ReadOnly = True
        Me.colViewRight.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colViewRight.Width = 53
        '
        'colViewDatetime
        '
        Me.colViewDatetime.HeaderText = "Date/Time"
        Me.colViewDatetime.Name = "colViewDatetime"
        Me.colViewDatetime.ReadOnly = True
        Me.colViewDatetime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colViewDatetime.Width = 64
        '
        'tabRaw
        '
        Me.tabRaw.Controls.Add(Me.dgvViewRaw)
        Me.tabRaw.Location = New System.Drawing.Point(4, 25)
        Me.tabRaw.Name = "tabRaw"
        Me.tabRaw.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRaw.Size = New System.Drawing.Size(640, 231)
        Me.tabRaw.TabIndex = 1
        Me.tabRaw.Text = "Raw Data"
        Me.tabRaw.UseVisualStyleBackColor = True
        '
        'dgvViewRaw
        '
        Me.dgvViewRaw.AllowUserToAddRows = False
        Me.dgvViewRaw.AllowUserToDeleteRows = False
        Me.dgvViewRaw.AllowUserToResizeColumns = False
        Me.dgvViewRaw.AllowUserToResizeRows = False
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvViewRaw.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.dgvViewRaw.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvViewRaw.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvViewRaw.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRawSubjectName, Me.colRawGroup, Me.colRawExperimentName, Me.colRawSample, Me.colRawLeft, Me.colRawRight, Me.colRawDatetime})
        Me.dgvViewRaw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvViewRaw.Location = New System.Drawing.Point(3, 3)
        Me.dgvViewRaw.MultiSelect = False
        Me.dgvViewRaw.Name = "dgvViewRaw"
        Me.dgvViewRaw.ReadOnly = True
        Me.dgvViewRaw.RowHeadersVisible = False
        Me.dgvViewRaw.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvViewRaw.Size = New System.Drawing.Size(634, 225)
        Me.dgvViewRaw.TabIndex = 1
        '
        'colRawSubjectName
        '
        Me.colRawSubjectName.Frozen = True
        Me.colRawSubjectName.HeaderText = "Subject"
        Me.colRawSubjectName.Name = "colRawSubjectName"
        Me.colRawSubjectName.ReadOnly = True
        Me.colRawSubjectName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRawSubjectName.Width = 49
        '
        'colRawGroup
        '
        Me.colRawGroup.Frozen = True
        Me.colRawGroup.HeaderText = "Group"
        Me.colRawGroup.Name = "colRawGroup"
        Me.colRawGroup.ReadOnly = True
        Me.colRawGroup.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRawGroup.Width = 42
        '
        'colRawExperimentName
        '
        Me.colRawExperimentName.Frozen = True
        Me.colRawExperimentName.HeaderText = "Experiment"
        Me.colRawExperimentName.Name = "colRawExperimentName"
        Me.colRawExperimentName.ReadOnly = True
        Me.colRawExperimentName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRawExperimentName.Width = 65
        '
        'colRawSample
        '
        Me.colRawSample.HeaderText = "Sample #"
        Me.colRawSample.Name = "colRawSample"
        Me.colRawSample.ReadOnly = True
        Me.colRawSample.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRawSample.Width = 58
        '
        'colRawLeft
        '
        Me.colRawLeft.HeaderText = "Left (g)"
        Me.colRawLeft.Name = "colRawLeft"
        Me.colRawLeft.ReadOnly = True
        Me.colRawLeft.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRawLeft.Width = 46
        '
        'colRawRight
        '
        Me.colRawRight.HeaderText = "Right (g)"
        Me.colRawRight.Name = "colRawRight"
        Me.colRawRight.ReadOnly = True
        Me.colRawRight.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRawRight.Width = 53
        '
        'colRawDatetime
        '
        Me.colRawDatetime.HeaderText = "Date/Time"
        Me.colRawDatetime.Name = "colRawDatetime"
        Me.colRawDatetime.ReadOnly = True
        Me.colRawDatetime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRawDatetime.Width = 64
        '
        'grpExperiment
        '
        Me.grpExperiment.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.grpExperiment.Controls.Add(Me.cmdStart)
        Me.grpExperiment.Controls.Add(Me.cmdStop)
        Me.grpExperiment.Controls.Add(Me.lblExperimentStatus1)
        Me.grpExperiment.Controls.Add(Me.lblExperimentStatus2)
        Me.grpExperiment.Controls.Add(Me.lblExperimentStatus3)
        Me.grpExperiment.Location = New System.Drawing.Point(360, 6)
        Me.grpExperiment.Name = "grpExperiment"
        Me.grpExperiment.Size = New System.Drawing.Size(234, 120)
        Me.grpExperiment.TabIndex = 5
        Me.grpExperiment.TabStop = False
        Me.grpExperiment.Text = "Current Experiment"
        '
        'cmdStart
        '
        Me.cmdStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.Location = New System.Drawing.Point(6, 19)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(108, 23)
        Me.cmdStart.TabIndex = 4
        Me.cmdStart.Text = "Start Experiment"
        Me.cmdStart.UseVisualStyleBackColor = True
        '
        'cmdStop
        '
        Me.cmdStop.Enabled = False
        Me.cmdStop.Location = New System.Drawing.Point(120, 19)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(108, 23)
        Me.cmdStop.TabIndex = 4
        Me.cmdStop.Text = "Stop Experiment"
        Me.cmdStop.UseVisualStyleBackColor = True
        '
        'lblExperimentStatus1
        '
        Me.lblExperimentStatus1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblExperimentStatus1.Location = New System.Drawing.Point(42, 57)
        Me.lblExperimentStatus1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblExperimentStatus1.Name = "lblExperimentStatus1"
        Me.lblExperimentStatus1.Size = New System.Drawing.Size(150, 13)
        Me.lblExperimentStatus1.TabIndex = 5
        Me.lblExperimentStatus1.Text = "Idle"
        Me.lblExperimentStatus1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblExperimentStatus2
        '
        Me.lblExperimentStatus2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblExperimentStatus2.Location = New System.Drawing.Point(42, 74)
        Me.lblExperimentStatus2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblExperimentStatus2.Name = "lblExperimentStatus2"
        Me.lblExperimentStatus2.Size = New System.Drawing.Size(150, 13)
        Me.lblExperimentStatus2.TabIndex = 6
        Me.lblExperimentStatus2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblExperimentStatus3
        '
        Me.lblExperimentStatus3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblExperimentStatus3.Location = New System.Drawing.Point(42, 91)
        Me.lblExperimentStatus3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblExperimentStatus3.Name = "lblExperimentStatus3"
        Me.lblExperimentStatus3.Size = New System.Drawing.Size(150, 13)
        Me.lblExperimentStatus3.TabIndex = 6
        Me.lblExperimentStatus3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'grpTakeMeasurement
        '
        Me.grpTakeMeasurement.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.grpTakeMeasurement.Controls.Add(Me.lstSubjects)
        Me.grpTakeMeasurement.Controls.Add(Me.lstExperiments)
        Me.grpTakeMeasurement.Controls.Add(Me.txtGetUnit)
        Me.grpTakeMeasurement.Controls.Add(Me.cmdGetMeasurement)
        Me.grpTakeMeasurement.Controls.Add(Me.lblSubjectLabel)
        Me.grpTakeMeasurement.Controls.Add(Me.lblOnUnitLabel)
        Me.grpTakeMeasurement.Controls.Add(Me.lblExperimentLabel)
        Me.grpTakeMeasurement.Location = New System.Drawing.Point(70, 6)
        Me.grpTakeMeasurement.Name = "grpTakeMeasurement"
        Me.grpTakeMeasurement.Size = New System.Drawing.Size(284, 120)
        Me.grpTakeMeasurement.TabIndex = 4
        Me.grpTakeMeasurement.TabStop = False
        Me.grpTakeMeasurement.Text = "Experiment Parameters"
        '
        'lstSubjects
        '
        Me.lstSubjects.DataSource = Me.dtSubjects
        Me.lstSubjects.DisplayMember = "Subject_Name"
        Me.lstSubjects.FormattingEnabled = True
        Me.lstSubjects.Location = New System.Drawing.Point(9, 32)
        Me.lstSubjects.Name = "lstSubjects"
        Me.lstSubjects.Size = New System.Drawing.Size(130, 56)
        Me.lstSubjects.TabIndex = 2
        Me.lstSubjects.ValueMember = "Subject_ID"
        '
        'lstExperiments
        '
        Me.lstExperiments.DataSource = Me.dtExperiments
        Me.lstExperiments.DisplayMember = "Experiment_Name"
        Me.lstExperiments.FormattingEnabled = True
        Me.lstExperiments.Location = New System.Drawing.Point(145, 32)
        Me.lstExperiments.Name = "lstExperiments"
        Me.lstExperiments.Size = New System.Drawing.Size(130, 56)
        Me.lstExperiments.TabIndex = 2
        Me.lstExperiments.ValueMember = "Experiment_ID"
        '
        'txtGetUnit
        '
        Me.txtGetUnit.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dtSubjects, "Unit_ID", True))
        Me.txtGetUnit.Location = New System.Drawing.Point(76, 93)
        Me.txtGetUnit.Name = "txtGetUnit"
        Me.txtGetUnit.ReadOnly = True
        Me.txtGetUnit.Size = New System.Drawing.Size(63, 20)
        Me.txtGetUnit.TabIndex = 3
        Me.txtGetUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdGetMeasurement
        '
        Me.cmdGetMeasurement.Location = New System.Drawing.Point(155, 91)
        Me.cmdGetMeasurement.Name = "cmdGetMeasurement"
        Me.cmdGetMeasurement.Size = New System.Drawing.Size(109, 23)
        Me.cmdGetMeasurement.TabIndex = 4
        Me.cmdGetMeasurement.Text = "Get Measurement"
        Me.cmdGetMeasurement.UseVisualStyleBackColor = True
        '
        'lblSubjectLabel
        '
        Me.lblSubjectLabel.AutoSize = True
        Me.lblSubjectLabel.Location = New System.Drawing.Point(6, 16)
        Me.lblSubjectLabel.Name = "lblSubjectLabel"
        Me.lblSubjectLabel.Size = New System.Drawing.Size(43, 13)
        Me.lblSubjectLabel.TabIndex = 3
        Me.lblSubjectLabel.Text = "Subject"
        '
        'lblOnUnitLabel
        '
        Me.lblOnUnitLabel.AutoSize = True
        Me.lblOnUnitLabel.Location = New System.Drawing.Point(29, 96)
        Me.lblOnUnitLabel.Name = "lblOnUnitLabel"
        Me.lblOnUnitLabel.Size = New System.Drawing.Size(41, 13)
        Me.lblOnUnitLabel.TabIndex = 3
        Me.lblOnUnitLabel.Text = "on Unit"
        '
        'lblExperimentLabel
        '
        Me.lblExperimentLabel.AutoSize = True
        Me.lblExperimentLabel.Location = New System.Drawing.Point(142, 16)
        Me.lblExperimentLabel.Name = "lblExperimentLabel"
        Me.lblExperimentLabel.Size = New System.Drawing.Size(59, 13)
        Me.lblExperimentLabel.TabIndex = 3
        Me.lblExperimentLabel.Text = "Experiment"
        '
        'tabStats
        '
        Me.tabStats.Controls.Add(Me.dgvStat)
        Me.tabStats.Location = New System.Drawing.Point(4, 22)
        Me.tabStats.Name = "tabStats"
        Me.tabStats.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStats.Size = New System.Drawing.Size(664, 398)
        Me.tabStats.TabIndex = 3
        Me.tabStats.Text = "Statistics"
        Me.tabStats.UseVisualStyleBackColor = True
        '
        'dgvStat
        '
        Me.dgvStat.AllowUserToAddRows = False
        Me.dgvStat.AllowUserToDeleteRows = False
        Me.dgvStat.AllowUserToResizeColumns = False
        Me.dgvStat.AllowUserToResizeRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvStat.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvStat.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvStat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStat.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStatSubject, Me.colStatGroup, Me.colStatExperiment, Me.colStatCount, Me.colStatLeftAvg, Me.colStatLeftSD, Me.colStatRightAvg, Me.colStatRightSD})
        Me.dgvStat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvStat.Location = New System.Drawing.Point(3, 3)
        Me.dgvStat.MultiSelect = False
        Me.dgvStat.Name = "dgvStat"
        Me.dgvStat.ReadOnly = True
        Me.dgvStat.RowHeadersVisible = False
        Me.dgvStat.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStat.Size = New System.Drawing.Size(658, 392)
        Me.dgvStat.TabIndex = 1
        '
        'colStatSubject
        '
        Me.colStatSubject.Frozen = True
        Me.colStatSubject.HeaderText = "Subject Name"
        Me.colStatSubject.Name = "colStatSubject"
        Me.colStatSubject.ReadOnly = True
        Me.colStatSubject.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStatSubject.Width = 72
        '
        'colStatGroup
        '
        Me.colStatGroup.Frozen = True
        Me.colStatGroup.HeaderText = "Group"
        Me.colStatGroup.Name = "colStatGroup"
        Me.colStatGroup.ReadOnly = True
        Me.colStatGroup.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStatGroup.Width = 42
        '
        'colStatExperiment
        '
        Me.colStatExperiment.Frozen = True
        Me.colStatExperiment.HeaderText = "Experiment Name"
        Me.colStatExperiment.Name = "colStatExperiment"
        Me.colStatExperiment.ReadOnly = True
        Me.colStatExperiment.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStatExperiment.Width = 87
        '
        'colStatCount
        '
        Me.colStatCount.HeaderText = "Count"
        Me.colStatCount.Name = "colStatCount"
        Me.colStatCount.ReadOnly = True
        Me.colStatCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStatCount.Width = 41
        '
        'colStatLeftAvg
        '
        Me.colStatLeftAvg.HeaderText = "Left Avg (g)"
        Me.colStatLeftAvg.Name = "colStatLeftAvg"
        Me.colStatLeftAvg.ReadOnly = True
        Me.colStatLeftAvg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStatLeftAvg.Width = 51
        '
        'colStatLeftSD
        '
        Me.colStatLeftSD.HeaderText = "Left StdDev (g)"
        Me.colStatLeftSD.Name = "colStatLeftSD"
        Me.colStatLeftSD.ReadOnly = True
        Me.colStatLeftSD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStatLeftSD.Width = 66
        '
        'colStatRightAvg
        '
        Me.colStatRightAvg.HeaderText = "Right Avg (g)"
        Me.colStatRightAvg.Name = "colStatRightAvg"
        Me.colStatRightAvg.ReadOnly = True
        Me.colStatRightAvg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStatRightAvg.Width = 57
        '
        'colStatRightSD
        '
        Me.colStatRightSD.HeaderText = "Right StdDev (g)"
        Me.colStatRightSD.Name = "colStatRightSD"
        Me.colStatRightSD.ReadOnly = True
        Me.colStatRightSD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStatRightSD.Width = 72
        '
        'SerialPort
        '
        Me.SerialPort.PortName = My.MySettings.Default.CommPort
        Me.SerialPort.ReceivedBytesThreshold = 15
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.slblStatus})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 451)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(672, 22)
        Me.StatusStrip.TabIndex = 2
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'slblStatus
        '
        Me.slblStatus.Name = "slblStatus"
        Me.slblStatus.Size = New System.Drawing.Size(39, 17)
        Me.slblStatus.Text = "Status"
        '
        'timerMeasurement
        '
        Me.timerMeasurement.Enabled = True
        Me.timerMeasurement.Interval = 50
        '
        'timerInterval
        '
        Me.timerInterval.Interval = 1000
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(123, 20)
        Me.ToolStripMenuItem1.Text = "ToolStripMenuItem1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(118, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ttHelp
        '
        Me.ttHelp.AutoPopDelay = 30000
        Me.ttHelp.InitialDelay = 200
        Me.ttHelp.IsBalloon = True
        Me.ttHelp.ReshowDelay = 100
        Me.ttHelp.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ttHelp.ToolTipTitle = "Help"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 473)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.tabsMain)
        Me.Controls.Add(Me.msMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.msMain
        Me.MinimumSize = New System.Drawing.Size(680, 400)
        Me.Name = "MainForm"
        Me.Text = "InCap"
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.tabsMain.ResumeLayout(False)
        Me.tabSubjects.ResumeLayout(False)
        Me.scSubExp.Panel1.ResumeLayout(False)
        Me.scSubExp.Panel2.ResumeLayout(False)
        Me.scSubExp.ResumeLayout(False)
        Me.grpSubjects.ResumeLayout(False)
        Me.grpSubjects.PerformLayout()
        Me.tsSubjects.ResumeLayout(False)
        Me.tsSubjects.PerformLayout()
        CType(Me.dgvSubjects, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpExperiments.ResumeLayout(False)
        CType(Me.dgvExperiments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSetup.ResumeLayout(False)
        Me.grpOperatingMode.ResumeLayout(False)
        Me.grpOperatingMode.PerformLayout()
        Me.grpMeasurementMethod.ResumeLayout(False)
        Me.grpMeasurementMethod.PerformLayout()
        Me.grpStable.ResumeLayout(False)
        Me.grpStable.PerformLayout()
        CType(Me.numSampleTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numStableTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numStableThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAutomatic.ResumeLayout(False)
        Me.grpAutomatic.PerformLayout()
        CType(Me.numInterTrialInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAutoTrials, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInteractive.ResumeLayout(False)
        Me.grpInteractive.PerformLayout()
        CType(Me.numInteractiveTrials, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStreaming.ResumeLayout(False)
        Me.grpStreaming.PerformLayout()
        CType(Me.numStreamDuration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAveraging.ResumeLayout(False)
        Me.grpAveraging.PerformLayout()
        CType(Me.numAverageDuration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabExecute.ResumeLayout(False)
        Me.tabsData.ResumeLayout(False)
        Me.tabMeasurements.ResumeLayout(False)
        CType(Me.dgvViewData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRaw.ResumeLayout(False)
        CType(Me.dgvViewRaw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpExperiment.ResumeLayout(False)
        Me.grpTakeMeasurement.ResumeLayout(False)
        Me.grpTakeMeasurement.PerformLayout()
        Me.tabStats.ResumeLayout(False)
        CType(Me.dgvStat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
