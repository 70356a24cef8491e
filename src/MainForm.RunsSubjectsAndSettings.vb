Option Explicit On
Imports System.IO

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

#Region " Experiment Control and Measurement "

	''' <summary>
	''' Appends one streamed reading for the selected subject and experiment and mirrors it in the
	''' raw grid. The sample number is one past the highest stored for that pair, so the first
	''' reading gets 1 and readings 1, 2, 5 are followed by 6.
	''' </summary>
	Private Sub AddRaw(ByVal Raw As InCapRaw)

		Dim drRaw As DataRow
		Dim drExperiment As DataRow
		Dim drSubject As DataRow
		Dim SubjectID As Integer
		Dim ExperimentID As Integer
		Dim liHighestSample As Integer

		Dim rowdata As New DataGridViewRow

		' get the selected subject and experiment
		SubjectID = CInt(lstSubjects.SelectedValue)
		ExperimentID = CInt(lstExperiments.SelectedValue)

		tabsData.SelectedTab = tabRaw

		drRaw = dtRaw.NewRow

		liHighestSample = 0
		For Each lrow As DataRow In dtRaw.Select("Subject_ID = '" & SubjectID & "' and Experiment_ID = '" & ExperimentID & "'")
			If lrow(dcolRawSample) > liHighestSample Then liHighestSample = CInt(lrow(dcolRawSample))
		Next

		With drRaw
			.Item(dcolRawExperimentID) = ExperimentID
			.Item(dcolRawSubjectID) = SubjectID
			.Item(dcolRawSample) = liHighestSample + 1
			.Item(dcolRawLeft) = Format(Raw.Left, "0.00")
			.Item(dcolRawRight) = Format(Raw.Right, "0.00")
			.Item(dcolRawDatetime) = Now
		End With

		' If the row cannot be loaded, the reading is dropped and no grid row is added, so the
		' grid never shows a row missing from the table.
		Try
			dtRaw.LoadDataRow(drRaw.ItemArray, LoadOption.OverwriteChanges)
		Catch exinv As InvalidConstraintException
			Exit Sub
		Catch ex As Exception
			Exit Sub
		End Try

		drSubject = drRaw.GetParentRow("SubjectsRaw")
		drExperiment = drRaw.GetParentRow("ExperimentsRaw")

		' add this subject and data to data view
		rowdata.CreateCells(dgvViewRaw)

		With rowdata
			.Cells(colRawSubjectName.Index).Value = drSubject(dcolSubjectName)
			.Cells(colRawGroup.Index).Value = drSubject(dcolSubjectGroup)
			.Cells(colRawExperimentName.Index).Value = drExperiment(dcolExperimentName)
			.Cells(colRawSample.Index).Value = liHighestSample + 1
			.Cells(colRawLeft.Index).Value = Format(Raw.Left, "0.00")
			.Cells(colRawRight.Index).Value = Format(Raw.Right, "0.00")
			.Cells(colRawDatetime.Index).Value = Now
		End With

		dgvViewRaw.Rows.Add(rowdata)

	End Sub

	''' <summary>
	''' In stable or averaging mode this hands over a single reading flagged elsewhere. In streaming
	''' mode it drains the raw queue instead.
	''' </summary>
	Private Sub Measurement_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerMeasurement.Tick

		If MeasurementMethod <> MeasurementMethodType.Streaming Then

			' something interesting from COM event
			If boolNewMeas = True Then
				' something really interesting from COM event,
				' a measurement!
				boolNewMeas = False
				AddMeasurement(newMeasurement)
				If strFilename.Length > 0 Then SaveFile(strFilename)
				slblStatus.Text = "Measurement Received from Unit " & newMeasurement.Unit & " - Left: " & newMeasurement.Left & ", Right: " & newMeasurement.Right
				MeasurementReceived()
			ElseIf boolUnstable = True Then
				' something really interesting from COM event
				' but not what we want to hear
				' unstable measurement!
				boolUnstable = False
				UnstableReceived()
			End If 'boolnewmeas

		Else

			' we are in streaming mode
			' check the queue for raw data

			Dim iNumRaw As Integer
			Dim iRawCount As Integer
			Dim irawdata As InCapRaw

			' The serial port's thread takes the same lock to add readings to RawData.
			SyncLock RawData
				If boolRawDataInUse = False And RawData.Count > 0 Then
					' The count is taken once, so readings queued during the loop wait for the
					' next tick. The in-use flag keeps two passes from dequeuing at once.
					iNumRaw = RawData.Count
					boolRawDataInUse = True

					For iRawCount = 1 To iNumRaw
						irawdata = RawData.Dequeue
						AddRaw(irawdata)
						slblStatus.Text = "Stream Received - Left: " & irawdata.Left & ", Right: " & irawdata.Right
					Next

					' The file is saved once per batch rather than once per reading.
					If strFilename.Length > 0 Then SaveFile(strFilename)

					boolRawDataInUse = False
				End If
			End SyncLock

		End If ' measurement method

	End Sub

	Private Sub Interval_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerInterval.Tick

		' ticks down every second
		TimeRemaining -= 1

		' Only the tick that brings the count to exactly zero requests the next trial and stops
		' the timer.
		If TimeRemaining = 0 Then
			' READY FOR NEXT MEASUREMENT
			GetMeasurement(False)
			' no matter what happens with the measurement,
			' we are still going to look for a subject. 
			State = 101
			timerInterval.Enabled = False
		End If

	End Sub

	''' <summary>
	''' Counts trials toward the per-subject total. State 11 is an interactive trial and state 101
	''' an automatic one; other states count nothing.
	''' </summary>
	Private Sub MeasurementReceived()

		' what gets done when a good measurement is received
		' decides what to do next based on future state

		Dim itemLastSubject As Integer

		itemLastSubject = lstSubjects.Items.Count - 1

		If lstSubjects.Items.Count = 0 Or lstExperiments.Items.Count = 0 Then Exit Sub

		' A reading is counted only if its subject, experiment and unit all match the current
		' selection.
		If newMeasurement.Animal <> lstSubjects.SelectedValue _
			OrElse newMeasurement.Experiment <> lstExperiments.SelectedValue _
			OrElse newMeasurement.Unit <> CInt(txtGetUnit.Text) Then
			' not what we were expecting
			' it is from the wrong subject, experiment or unit
			' we will ignore it
			Exit Sub
		End If

		If strFilename <> "" Then SaveFile(strFilename)

		Select Case OperatingMode
			Case OperatingModeType.AdHoc
				Exit Sub

			Case OperatingModeType.FixedInteractive
				' when in interactive mode, the only thing we need to do
				' is count up the iterations in that mode.
				If State = 11 Then
					Iteration += 1
					If Iteration = numInteractiveTrials.Value Then
						' last iteration
						Iteration = 0
						' After the last trial of the last subject the run stops. Otherwise the
						' next subject is selected.
						If lstSubjects.SelectedIndex = itemLastSubject Then
							' we are done!
							StopExperiment(True)
							Exit Sub
						Else
							' get ready to begin on next subject
							lstSubjects.SelectedIndex = lstSubjects.SelectedIndex + 1
							' A subject without a unit cannot be measured, so the run stops there.
							If txtGetUnit.Text.Length = 0 Then StopExperiment(False) : Exit Sub
							' get rid of the measurement we just got
							If Not GetMeasurement(True) Then GetMeasurement(True)
						End If
						' The alert is modal, so the next request waits until the operator
						' confirms the subject is loaded.
						LoadSubjectAlert(CStr(CType(lstSubjects.SelectedItem, DataRowView)("Subject_Name")), CInt(txtGetUnit.Text))
					End If
				End If

			Case OperatingModeType.FullyAutomatic
				' if we are in automatic mode, and we get an ok measurement then we 
				' need to see if there are more trials for this subject
				If State = 101 Then
					' we are still looking for subjects, check to see if we have all the trials for this subject
					Iteration += 1
					If Iteration = numAutoTrials.Value Then
						' last iteration
						Iteration = 0
						If lstSubjects.SelectedIndex = itemLastSubject Then
							' we are done!
							StopExperiment(True)
							Exit Sub
						Else
							' get ready to begin on next subject
							lstSubjects.SelectedIndex = lstSubjects.SelectedIndex + 1
							' A subject without a unit cannot be measured, so the run stops there.
							If txtGetUnit.Text.Length = 0 Then StopExperiment(False) : Exit Sub
							' get rid of the measurement we just got
							If Not GetMeasurement(True) Then GetMeasurement(True)
						End If
						LoadSubjectAlert(CStr(CType(lstSubjects.SelectedItem, DataRowView)("Subject_Name")), CInt(txtGetUnit.Text))
						GetMeasurement(False)
						State = 101
					Else
						' start inter trial interval timer
						TimeRemaining = Convert.ToInt32(numInterTrialInterval.Value)
						State = 102
					End If
				End If ' state = 101
		End Select ' operating mode

	End Sub

	''' <summary>
	''' Only automatic mode reacts to an unstable reading, and only while its run is measuring
	''' (state 101). Ad hoc and interactive modes ignore it.
	''' </summary>
	Private Sub UnstableReceived()

		' we received a measurement that was not stable
		' what do we do depends on user preference
		If OperatingMode = OperatingModeType.FullyAutomatic And State = 101 Then
			If chkImmediateRetry.Checked Then
				' try again
				GetMeasurement(False)
				State = 101
			Else
				' We'll try again after the time specified - user interval
				TimeRemaining = Convert.ToInt32(numInterTrialInterval.Value)
				State = 102
			End If
		End If

	End Sub

	''' <summary>
	''' Rebuilds the statistics grid from dtData with one row per subject and experiment pair that
	''' has data. Streamed readings in dtRaw are not included.
	''' </summary>
	Public Sub ReCalc()

		Dim L As New Generic.List(Of Double)
		Dim R As New Generic.List(Of Double)
		Dim row As DataGridViewRow
		Dim drSubject As DataRow
		Dim drExperiment As DataRow
		Dim drData As DataRow
		Dim SubjectID As Integer
		Dim ExperimentID As Integer
		Dim Mean As Double

		dgvStat.Rows.Clear()

		For Each drSubject In dtSubjects.Rows

			SubjectID = drSubject(dcolSubjectID)

			For Each drExperiment In dtExperiments.Rows

				ExperimentID = drExperiment(dcolExperimentID)

				L.Clear()
				R.Clear()

				For Each drData In dtData.Select("Subject_ID = '" & SubjectID & "' and Experiment_ID = '" & ExperimentID & "'")
					L.Add(CDbl(drData(dcolDataLeft)))
					R.Add(CDbl(drData(dcolDataRight)))
				Next

				' Skipping empty pairs means Average and StdDev are never given an empty list.
				If L.Count = 0 Then
					' no data, bail
					Continue For
				End If

				' this subject, experiment combination has data
				' add it to grid
				row = New DataGridViewRow
				row.CreateCells(dgvStat)

				With row
					.Cells(colStatCount.Index).Value = L.Count
					.Cells(colStatSubject.Index).Value = drSubject(dcolSubjectName)
					.Cells(colStatGroup.Index).Value = drSubject(dcolSubjectGroup)
					.Cells(colStatExperiment.Index).Value = drExperiment(dcolExperimentName)

					Mean = modGlobal.Average(L)
					.Cells(colStatLeftAvg.Index).Value = Format(Mean, "0.00")
					.Cells(colStatLeftSD.Index).Value = Format(modGlobal.StdDev(L, Mean), "0.00")

					Mean = modGlobal.Average(R)
					.Cells(colStatRightAvg.Index).Value = Format(Mean, "0.00")
					.Cells(colStatRightSD.Index).Value = Format(modGlobal.StdDev(R, Mean), "0.00")
				End With

				dgvStat.Rows.Add(row)

			Next

		Next

	End Sub

#End Region

#Region " Subject and Experiment List "

	Private Sub Subjects_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvSubjects.CellValidating

		' The numeric check comes first so CInt is not given text. Cancelling keeps the user in
		' the cell until the value lies between 0 and 255.
		If e.ColumnIndex = colSubjectUnitID.Index Then
			' Depending on which cell we're validating, we do different tests
			If Not IsNumeric(e.FormattedValue) Then
				' if it's not numeric, cancel the edit
				e.Cancel = True
				MessageBox.Show("Unit ID must be a number between 0 and 255)")
			ElseIf CInt(e.FormattedValue) > 255 Or CInt(e.FormattedValue) < 0 Then
				' outside valid range
				e.Cancel = True
				MessageBox.Show("Unit ID must be a number between 0 and 255")
			End If
		ElseIf e.ColumnIndex = colSubjectName.Index Then
		End If
	End Sub

	''' <summary>
	''' Runs once for every changed row, so an import of N lines rebuilds the view and the
	''' statistics N times. The Execute lists then select the binding's current row, as on .NET:
	''' Mono's lists lose their selection when their table gains rows, typed, read or imported.
	''' </summary>
	Private Sub SubjectExperiment_Changed(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles dtSubjects.RowChanged, dtExperiments.RowChanged
		' a row has been added, modified, deleted or a subject/experiment
		ReadDataToView()
		ReCalc()
		lstSubjects.SelectedIndex = BindingContext(dtSubjects).Position
		lstExperiments.SelectedIndex = BindingContext(dtExperiments).Position
	End Sub

	Private Sub Grid_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvSubjects.DataError
		' error with data entry into one of the grids on the subject tab
		MessageBox.Show(e.Exception.Message, "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub

	''' <summary>
	''' Each line is tab separated: name, group, an optional numeric unit ID, then notes. For
	''' example "S1&lt;tab&gt;A&lt;tab&gt;3&lt;tab&gt;left" gives unit 3 and note "left". With
	''' "S1&lt;tab&gt;A&lt;tab&gt;left", the unit stays empty and "left" becomes the note.
	''' </summary>
	Private Sub ImportSubjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImportSubjects.Click

		Dim fd As New OpenFileDialog

		fd.Title = "Import Subject List"
		fd.Filter = "Subject List (*.txt)|*.txt"

		If fd.ShowDialog() <> DialogResult.OK Then
			Exit Sub
		End If

		ImportSubjectList(fd.FileName)
	End Sub

	Private Sub ImportSubjectList(ByVal Filename As String)

		Dim fileStream As FileStream
		Dim streamReader As StreamReader
		Dim drSubject As DataRow
		Dim liPos As Integer

		Dim line As String

		fileStream = New FileStream(Filename, FileMode.Open, FileAccess.Read)
		streamReader = New StreamReader(fileStream)

		' An import replaces the whole subject list. While measurements hold its subjects, the
		' list is kept and nothing is imported.
		Try
			dtSubjects.Clear()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Error in Importing", MessageBoxButtons.OK, MessageBoxIcon.Error)
			streamReader.Close()
			fileStream.Close()
			Exit Sub
		End Try

		Do Until streamReader.EndOfStream
			line = streamReader.ReadLine
			line = line.TrimEnd(vbTab)
			drSubject = dtSubjects.NewRow
			' build a row in dtSubject for this line

			' subject name
			liPos = line.IndexOf(vbTab)
			' With no tab, the whole line is the name. An empty line gives a position of 0 and
			' adds no row.
			If liPos <= 0 Then liPos = line.Length

			If liPos > 0 Then
				drSubject.Item(dcolSubjectName) = _
					Mid(line, 1, liPos).Trim(vbTab)
				' Only the one tab after the name is dropped, so an empty group stays empty.
				line = Mid(line, liPos + 2)

				' group name
				liPos = line.IndexOf(vbTab)
				' With no tab, the rest of the line is the group.
				If liPos < 0 Then liPos = line.Length
				If liPos <= 0 Then
					' empty cell for group name
					' go to next subject line
					Try
						dtSubjects.Rows.Add(drSubject)
					Catch ex As Exception
						MessageBox.Show(ex.Message, "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
						Exit Do
					End Try
					Continue Do
				Else
					drSubject.Item(dcolSubjectGroup) = _
						Mid(line, 1, liPos).Trim(vbTab)
					line = line.Substring(liPos).TrimStart(vbTab)

					' unit ID
					liPos = line.IndexOf(vbTab)
					If liPos <= 0 Then liPos = line.Length
					' only load the next string if it is numeric
					' if there is no unit ID, go on to note
					If IsNumeric(Mid(line, 1, liPos).Trim(vbTab)) Then
						drSubject.Item(dcolSubjectUnitID) = _
							Mid(line, 1, liPos).Trim(vbTab)
						line = line.Substring(liPos).TrimStart(vbTab)
					End If

					drSubject.Item(dcolSubjectNotes) = line.Trim(vbTab)

					Try
						dtSubjects.Rows.Add(drSubject)
					Catch ex As Exception
						MessageBox.Show(ex.Message, "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
						' The first row that is rejected ends the import. Rows added before it are
						' kept.
						Exit Do
					End Try
				End If 'has group
			End If ' has name

		Loop

		streamReader.Close()
		fileStream.Close()

		streamReader = Nothing
		fileStream = Nothing

	End Sub

	Private Sub ExportSubjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExportSubjects.Click

		Dim fd As New SaveFileDialog

		fd.Title = "Export Subject List"
		fd.Filter = "Subject List (*.txt)|*.txt"

		If fd.ShowDialog() <> DialogResult.OK Then
			Exit Sub
		End If

		ExportSubjectList(fd.FileName)
	End Sub

	Private Sub ExportSubjectList(ByVal Filename As String)

		Dim fileStream As FileStream
		Dim filestreamWriter As StreamWriter

		Dim line As String

		fileStream = New FileStream(Filename, FileMode.Create, FileAccess.ReadWrite)
		filestreamWriter = New StreamWriter(fileStream)

		For Each lrow As DataGridViewRow In dgvSubjects.Rows
			line = ""
			' Rows with an empty name, such as the grid's new-row line, are skipped. Commas are
			' removed from values, and each line ends in a tab that the import trims off.
			If Len(lrow.Cells(colSubjectName.Index).Value) <> 0 Then
				For Each lcol As DataGridViewColumn In dgvSubjects.Columns
					line += lrow.Cells(lcol.Index).Value.ToString.Replace(",", "") & vbTab
				Next
				filestreamWriter.WriteLine(line)
			End If
		Next
		filestreamWriter.Close()
		fileStream.Close()
		filestreamWriter = Nothing
		fileStream = Nothing

	End Sub

#End Region

#Region " Measurement Options "

	''' <summary>
	''' Runs for the button being unchecked as well as the one being checked, so unit settings may
	''' be sent more than once per switch.
	''' </summary>
	Private Sub MeasureMethod_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMeasurementStable.CheckedChanged, optMeasurementAveraging.CheckedChanged, optMeasurementStreaming.CheckedChanged
		Dim liUnit As Integer

		If optMeasurementAveraging.Checked = True Then
			' averaging
			MeasurementMethod = MeasurementMethodType.Averaging
			' DataReceived is raised only once this many bytes are buffered, so each method sets
			' its own threshold.
			SerialPort.ReceivedBytesThreshold = 96
			tabsData.SelectedTab = tabMeasurements
			grpAveraging.Enabled = True : grpStable.Enabled = False : grpStreaming.Enabled = False
			chkImmediateRetry.Enabled = False
			grpOperatingMode.Enabled = True

			' set all the parameters in each unit to the user defaults
			For Each liUnit In GoodUnits
				Unit.SetAveragingSettings(liUnit, Convert.ToInt32(numAverageDuration.Value))
			Next 'unit

		ElseIf optMeasurementStable.Checked = True Then
			MeasurementMethod = MeasurementMethodType.Stable
			SerialPort.ReceivedBytesThreshold = 15
			tabsData.SelectedTab = tabMeasurements
			grpAveraging.Enabled = False : grpStable.Enabled = True : grpStreaming.Enabled = False
			chkImmediateRetry.Enabled = True
			grpOperatingMode.Enabled = True

			For Each liUnit In GoodUnits
				Unit.SetStableSettings(liUnit, _
				Convert.ToInt32(numStableThreshold.Value), _
				Convert.ToSingle(numStableTime.Value), _
				Convert.ToInt32(numSampleTimeout.Value))
			Next 'unit

		ElseIf optMeasurementStreaming.Checked = True Then

			MeasurementMethod = MeasurementMethodType.Streaming
			SerialPort.ReceivedBytesThreshold = 11
			tabsData.SelectedTab = tabRaw

			grpAveraging.Enabled = False : grpStable.Enabled = False : grpStreaming.Enabled = True
			chkImmediateRetry.Enabled = False
			' Streaming cannot run trial sequences. It forces ad hoc mode, which resets State to 0
			' through OperatingMode_Changed.
			optModeAdHoc.Checked = True
			grpOperatingMode.Enabled = False

			For Each liUnit In GoodUnits
				Unit.SetStreamingSettings(liUnit, Convert.ToInt32(numStreamDuration.Value))
			Next 'unit
		End If

	End Sub

#End Region

#Region " Operating Mode "

	''' <summary>
	''' Each mode sets its starting state: 0 for ad hoc, 10 for interactive and 100 for automatic.
	''' </summary>
	Private Sub OperatingMode_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles optModeAuto.CheckedChanged, optModeInteractive.CheckedChanged, optModeAdHoc.CheckedChanged
		If optModeAdHoc.Checked = True Then
			' ad hoc - the default init condition
			OperatingMode = OperatingModeType.AdHoc
			State = 0
			grpInteractive.Enabled = False
			grpAutomatic.Enabled = False
			grpExperiment.Enabled = False
		ElseIf optModeAuto.Checked = True Then
			' fixed isi
			OperatingMode = OperatingModeType.FullyAutomatic
			State = 100
			grpInteractive.Enabled = False
			grpAutomatic.Enabled = True
			grpExperiment.Enabled = True
		ElseIf optModeInteractive.Checked = True Then
			' interactive with auto isi
			OperatingMode = OperatingModeType.FixedInteractive
			State = 10
			grpAutomatic.Enabled = False
			grpInteractive.Enabled = True
			grpExperiment.Enabled = True
		End If
	End Sub

#End Region

#Region " User Input Validation "

	' a series of handlers for when the user enters info in number boxes
	' validate each call and save info in unit object

	Private Sub AverageDuration_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numAverageDuration.Validated
		Dim liUnit As Integer

		For Each liUnit In GoodUnits
			Unit.SetDuration(liUnit, Convert.ToInt32(numAverageDuration.Value))
		Next

	End Sub

	Private Sub SampleTimeout_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSampleTimeout.Validated
		Dim liUnit As Integer

		For Each liUnit In GoodUnits
			Unit.SetDuration(liUnit, Convert.ToInt32(numSampleTimeout.Value))
		Next

	End Sub

	Private Sub StreamDuration_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numStreamDuration.Validated
		Dim liUnit As Integer

		For Each liUnit In GoodUnits
			Unit.SetDuration(liUnit, Convert.ToInt32(numStreamDuration.Value))
		Next

	End Sub

	Private Sub StableThreshold_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numStableThreshold.Validated
		Dim liUnit As Integer

		For Each liUnit In GoodUnits
			Unit.SetThreshWeight(liUnit, Convert.ToInt32(numStableThreshold.Value))
		Next
	End Sub

	' also set the sample timeout minimum
	Private Sub StableTime_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numStableTime.Validated
		Dim liUnit As Integer

		For Each liUnit In GoodUnits
			Unit.SetStableTime(liUnit, Convert.ToSingle(numStableTime.Value))
		Next

		' The timeout must exceed the stable time by at least 1. A stable time of 2.5 gives a
		' minimum of 3.5, and a smaller timeout value is raised to it.
		numSampleTimeout.Minimum = numStableTime.Value + 1
	End Sub

#End Region

#Region " Measurement and Tabs "

	Private Sub GetMeasurement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGetMeasurement.Click
		GetMeasurement(False)
	End Sub

	''' <summary>
	''' In Deselecting, e.TabPage is the page being left. Outside states 0, 10 and 100 a sequence is
	''' running, and the execute tab cannot be left.
	''' </summary>
	Private Sub Tab_Deselecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabsMain.Deselecting

		' this handler has several functions:
		' when the main tab control is changed, check to see if the new
		' page user wants to select is valid. if not, cancel deselect

		' we don't want the user to use the tabs when not in ad hoc mode except
		' when changing the subjects or experiments currently loaded, not allowed
		If State <> 100 And State <> 10 And State <> 0 Then
			If e.TabPage.Equals(tabExecute) Then e.Cancel = True
		End If

		' it also calls validate unit, to ensure that there are no duplicated
		' unit numbers and that a unit has not changed from bad to good, etc.
		' should go through viewsubjects and make sure everything is ok once
		' the user trys to go back to the experiment tabs
		If e.TabPage.Equals(tabSubjects) Then
			ValidateUnits()
		End If

	End Sub

	''' <summary>
	''' Any change of subject or experiment, whether by the user or by code, requests a discard
	''' reading.
	''' </summary>
	Private Sub Current_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSubjects.SelectedIndexChanged, lstExperiments.SelectedIndexChanged
		' counts as an ad hoc measurement
		GetMeasurement(True)
	End Sub

#End Region

#Region " Main Form Initialization "

	Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Text = My.Application.Info.ProductName & " v" & My.Application.Info.Version.ToString(3)

		' see if the program was run with a filename on the command line
		If My.Application.CommandLineArgs.Count > 0 Then
			For Each lstrarg As String In My.Application.CommandLineArgs
				Dim fi As New IO.FileInfo(lstrarg)
				' Only the first argument naming an existing file is opened. The rest are ignored.
				If fi.Exists Then
					OpenFile(lstrarg)
					' we can only open one file, so break out of this if we open it
					Exit For
				End If
			Next
		End If

		' check that there is at least one serial port,
		' fill in the list, and if the default exists, select it
		cboOptionsSerialPorts.Items.Clear()
		cboOptionsSerialPorts.Items.AddRange(IO.Ports.SerialPort.GetPortNames)

		If cboOptionsSerialPorts.Items.Count > 0 Then
			If cboOptionsSerialPorts.Items.Contains(My.Settings.CommPort) Then
				cboOptionsSerialPorts.SelectedItem = My.Settings.CommPort
			Else
				cboOptionsSerialPorts.SelectedIndex = 0
			End If
		Else
			cboOptionsSerialPorts.Enabled = False
		End If

		' set initial state
		optModeAdHoc.Checked = True
		optMeasurementAveraging.Checked = True

	End Sub
	Private Sub FileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
		Application.Exit()
	End Sub

#End Region

#Region " Menu and Help "

	Private Sub HelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
		Try
			Process.Start(My.Application.Info.DirectoryPath & "\InCap.hlp")
		Catch Ex As System.ComponentModel.Win32Exception
			' Mono starts no viewer for a file that is not a program; xdg-open does.
			Process.Start("xdg-open", """" & IO.Path.Combine(My.Application.Info.DirectoryPath, "InCap.hlp") & """")
		End Try
	End Sub
	Private Sub HelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
		AboutForm.ShowDialog()
	End Sub

#End Region

	Private Sub LoadSubjectAlert(ByVal Subject As String, ByVal Unit As Integer)

		' The sound plays in the background so the message box appears at once.
		My.Computer.Audio.Play(My.Resources.ResourceManager.GetStream("beep"), AudioPlayMode.Background)
		MessageBox.Show("Place subject '" & Subject & "' in Unit " & Unit, "Load Subject", MessageBoxButtons.OK, MessageBoxIcon.Information)

	End Sub

End Class
