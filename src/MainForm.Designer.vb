<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents msMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabsMain As System.Windows.Forms.TabControl
    Friend WithEvents tabSubjects As System.Windows.Forms.TabPage
    Friend WithEvents tabSetup As System.Windows.Forms.TabPage
    Friend WithEvents tabExecute As System.Windows.Forms.TabPage
    Friend WithEvents tabStats As System.Windows.Forms.TabPage
    Friend WithEvents dsetMain As System.Data.DataSet
    Friend WithEvents dtSubjects As System.Data.DataTable
    Friend WithEvents dcolSubjectID As System.Data.DataColumn
    Friend WithEvents dcolSubjectName As System.Data.DataColumn
    Friend WithEvents dcolSubjectUnitID As System.Data.DataColumn
    Friend WithEvents dcolSubjectNotes As System.Data.DataColumn
    Friend WithEvents dgvSubjects As System.Windows.Forms.DataGridView
    Friend WithEvents dtExperiments As System.Data.DataTable
    Friend WithEvents dcolExperimentID As System.Data.DataColumn
    Friend WithEvents dcolExperimentName As System.Data.DataColumn
    Friend WithEvents dcolExperimentNotes As System.Data.DataColumn
    Friend WithEvents mnuOptionsSerialPort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboOptionsSerialPorts As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents SerialPort As System.IO.Ports.SerialPort
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents slblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents grpAveraging As System.Windows.Forms.GroupBox
    Friend WithEvents dtData As System.Data.DataTable
    Friend WithEvents dcolDataID As System.Data.DataColumn
    Friend WithEvents dcolDataSubjectID As System.Data.DataColumn
    Friend WithEvents dcolDataExperimentID As System.Data.DataColumn
    Friend WithEvents grpStable As System.Windows.Forms.GroupBox
    Friend WithEvents dcolDataTrial As System.Data.DataColumn
    Friend WithEvents dcolDataLeft As System.Data.DataColumn
    Friend WithEvents dcolDataRight As System.Data.DataColumn
    Friend WithEvents dcolDataDatetime As System.Data.DataColumn
    Friend WithEvents timerMeasurement As System.Windows.Forms.Timer
    Friend WithEvents mnuOptionsSerialPortLabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dcolDataUnitID As System.Data.DataColumn
    Friend WithEvents dgvViewData As System.Windows.Forms.DataGridView
    Friend WithEvents dgvStat As System.Windows.Forms.DataGridView
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents numAverageDuration As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSampleTimeoutLabel As System.Windows.Forms.Label
    Friend WithEvents numSampleTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStableTimeLabel As System.Windows.Forms.Label
    Friend WithEvents numStableTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblThresholdLabel As System.Windows.Forms.Label
    Friend WithEvents numStableThreshold As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSampleDurationLabel As System.Windows.Forms.Label
    Friend WithEvents grpOperatingMode As System.Windows.Forms.GroupBox
    Friend WithEvents optModeAuto As System.Windows.Forms.RadioButton
    Friend WithEvents optModeInteractive As System.Windows.Forms.RadioButton
    Friend WithEvents optModeAdHoc As System.Windows.Forms.RadioButton
    Friend WithEvents grpMeasurementMethod As System.Windows.Forms.GroupBox
    Friend WithEvents optMeasurementStable As System.Windows.Forms.RadioButton
    Friend WithEvents optMeasurementAveraging As System.Windows.Forms.RadioButton
    Friend WithEvents grpAutomatic As System.Windows.Forms.GroupBox
    Friend WithEvents lblInterTrialLabel As System.Windows.Forms.Label
    Friend WithEvents lblAutoTrialsLabel As System.Windows.Forms.Label
    Friend WithEvents numInterTrialInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents numAutoTrials As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpInteractive As System.Windows.Forms.GroupBox
    Friend WithEvents lblInteractiveTrialsLabel As System.Windows.Forms.Label
    Friend WithEvents numInteractiveTrials As System.Windows.Forms.NumericUpDown
    Friend WithEvents lstSubjects As System.Windows.Forms.ListBox
    Friend WithEvents lstExperiments As System.Windows.Forms.ListBox
    Friend WithEvents txtGetUnit As System.Windows.Forms.TextBox
    Friend WithEvents grpExperiment As System.Windows.Forms.GroupBox
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents grpTakeMeasurement As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGetMeasurement As System.Windows.Forms.Button
    Friend WithEvents lblOnUnitLabel As System.Windows.Forms.Label
    Friend WithEvents lblExperimentLabel As System.Windows.Forms.Label
    Friend WithEvents lblSubjectLabel As System.Windows.Forms.Label
    Friend WithEvents grpSubjects As System.Windows.Forms.GroupBox
    Friend WithEvents scSubExp As System.Windows.Forms.SplitContainer
    Friend WithEvents grpExperiments As System.Windows.Forms.GroupBox
    Friend WithEvents dgvExperiments As System.Windows.Forms.DataGridView
    Friend WithEvents mnuFileExportData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileExportStat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblExperimentStatus2 As System.Windows.Forms.Label
    Friend WithEvents lblExperimentStatus1 As System.Windows.Forms.Label
    Friend WithEvents lblExperimentStatus3 As System.Windows.Forms.Label
    Friend WithEvents timerInterval As System.Windows.Forms.Timer
    Friend WithEvents chkImmediateRetry As System.Windows.Forms.CheckBox
    Friend WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents optMeasurementStreaming As System.Windows.Forms.RadioButton
    Friend WithEvents grpStreaming As System.Windows.Forms.GroupBox
    Friend WithEvents lblStreamDurationLabel As System.Windows.Forms.Label
    Friend WithEvents numStreamDuration As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dtRaw As System.Data.DataTable
    Friend WithEvents dcolRawID As System.Data.DataColumn
    Friend WithEvents dcolRawSubjectID As System.Data.DataColumn
    Friend WithEvents dcolRawExperimentID As System.Data.DataColumn
    Friend WithEvents dcolRawLeft As System.Data.DataColumn
    Friend WithEvents dcolRawRight As System.Data.DataColumn
    Friend WithEvents dcolRawDatetime As System.Data.DataColumn
    Friend WithEvents tabsData As System.Windows.Forms.TabControl
    Friend WithEvents tabMeasurements As System.Windows.Forms.TabPage
    Friend WithEvents tabRaw As System.Windows.Forms.TabPage
    Friend WithEvents dcolRawSample As System.Data.DataColumn
    Friend WithEvents dgvViewRaw As System.Windows.Forms.DataGridView
    Friend WithEvents mnuFileExportRaw As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ttHelp As System.Windows.Forms.ToolTip
    Friend WithEvents colExperimentName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colExperimentNotes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tsSubjects As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbImportSubjects As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbExportSubjects As System.Windows.Forms.ToolStripButton
    Friend WithEvents colSubjectName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubjectGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubjectUnitID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubjectNotes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dcolSubjectGroup As System.Data.DataColumn
    Friend WithEvents colViewSubjectName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colViewGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colViewExperimentName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colViewTrial As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colViewLeft As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colViewRight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colViewDatetime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRawSubjectName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRawGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRawExperimentName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRawSample As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRawLeft As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRawRight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRawDatetime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatSubject As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatExperiment As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatLeftAvg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatLeftSD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatRightAvg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatRightSD As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
