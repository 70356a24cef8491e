' Handles the data file menu, grid export, starting and stopping experiments, serial-port input
' and the storing of each measurement for the main form. Files are read and written as the whole
' dsetMain DataSet in XML, and NewFile clears the tables and grids first so a load replaces the
' current data instead of merging with it. StartExperiment and StopExperiment lock or free
' controls and set State, Iteration and TimeRemaining, whose setters write the status labels.
' SerialPort_DataReceived runs on the port's event thread and hands its results on through shared
' fields (newMeasurement, boolNewMeas, boolUnstable) and the RawBuffer and RawData queues.
' AddMeasurement writes one reading to dtData and dgvViewData and then calls ReCalc.
Option Strict Off
Option Explicit On

Imports System.IO.Ports
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Properties"

    Private WriteOnly Property Title() As String
        Set(ByVal value As String)
            Text = My.Application.Info.ProductName & " v" & My.Application.Info.Version.ToString(3)

            If (value.Length > 0) Then
                Text = Text & " - " & value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Stores the run state in intState and shows its label. 10 and 100 both read Idle, and any
    ''' unlisted value blanks the label. StartExperiment and StopExperiment use 10 and 11 in fixed
    ''' interactive mode and 100 and 101 in fully automatic mode.
    ''' </summary>
    Private Property State() As Integer
        Get
            State = intState
        End Get
        Set(ByVal Value As Integer)
            intState = Value

            Select Case Value
                Case 10
                    lblExperimentStatus1.Text = "Idle"
                Case 11
                    lblExperimentStatus1.Text = "Running..."
                Case 100
                    lblExperimentStatus1.Text = "Idle"
                Case 101
                    lblExperimentStatus1.Text = "Measuring..."
                Case 102
                    lblExperimentStatus1.Text = "Waiting..."
                Case Else
                    lblExperimentStatus1.Text = ""
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Iteration counts from zero, but the label counts from one. For example, Iteration = 2 with
    ''' numAutoTrials at 10 shows "Trial 3 / 10". Ad hoc mode blanks the label.
    ''' </summary>
    Private Property Iteration() As Integer
        Get
            Iteration = intIteration
        End Get
        Set(ByVal Value As Integer)
            intIteration = Value
            Select Case OperatingMode
                Case OperatingModeType.AdHoc
                    lblExperimentStatus2.Text = ""
                Case OperatingModeType.FixedInteractive
                    lblExperimentStatus2.Text = "Trial " & CStr(Value + 1) & " / " & CStr(numInteractiveTrials.Value)
                Case OperatingModeType.FullyAutomatic
                    lblExperimentStatus2.Text = "Trial " & CStr(Value + 1) & " / " & CStr(numAutoTrials.Value)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Any assignment, zero included, switches timerInterval on. Only fully automatic mode shows
    ''' the value, and only above zero: 5 shows "5 Seconds", while 0 blanks the label.
    ''' </summary>
    Private Property TimeRemaining() As Integer
        Get
            TimeRemaining = intTimeRemaining
        End Get
        Set(ByVal Value As Integer)
            intTimeRemaining = Value

            If Not (timerInterval.Enabled) Then
                timerInterval.Enabled = True
            End If

            Select Case OperatingMode
                Case OperatingModeType.AdHoc
                    lblExperimentStatus3.Text = ""
                Case OperatingModeType.FixedInteractive
                    lblExperimentStatus3.Text = ""
                Case OperatingModeType.FullyAutomatic
                    If (Value > 0) Then
                        lblExperimentStatus3.Text = CStr(Value) & " Seconds"
                    Else
                        lblExperimentStatus3.Text = ""
                    End If
            End Select
        End Set
    End Property

#End Region

#Region "File Menu"
    Private Sub FileNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        NewFile()
    End Sub

    ''' <summary>
    ''' Forgets the file name and resets the caption to product and version only. The grids are
    ''' emptied on their own because AddMeasurement adds dgvViewData rows by hand, so emptying the
    ''' tables alone would leave those rows on screen.
    ''' </summary>
    Private Sub NewFile()
        ' dtData holds rows whose parents are in dtSubjects and dtExperiments (see
        ' AddMeasurement), and it is emptied before those tables.
        dtData.Clear()
        dtRaw.Clear()
        dtSubjects.Clear()
        dtExperiments.Clear()

        dgvViewData.Rows.Clear()
        dgvStat.Rows.Clear()
        dgvViewRaw.Rows.Clear()

        strFilename = ""
        Title = ""
    End Sub

    Private Sub FileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        Dim Dialog As New OpenFileDialog

        Dialog.Filter = "InCap Data File (*.IDF)|*.IDF"
        Dialog.Title = "Open InCap Data File"

        If Dialog.ShowDialog() = DialogResult.OK Then
            OpenFile(Dialog.FileName)
        End If

    End Sub

    ''' <summary>
    ''' The stream is opened before NewFile runs. If the open throws, the method is left and the
    ''' data already loaded stays in place. FileShare.None keeps other processes from opening the
    ''' file during the read.
    ''' </summary>
    Public Sub OpenFile(ByVal Filename As String)
        Dim objFileStream As New IO.FileStream(Filename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
        NewFile()

        Try

            ' SaveFile writes no schema, so the read fills the tables already defined in dsetMain,
            ' which NewFile has just emptied.
            dsetMain.ReadXml(objFileStream, XmlReadMode.Auto)

            strFilename = Filename
            Title = Filename

        Catch Ex As Exception
            ' On failure, strFilename and the caption keep the empty values that NewFile gave
            ' them.
            MessageBox.Show("Could not open data file:" & vbCrLf & Ex.Message, "Error Opening File", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            objFileStream.Close()
        End Try

        ' Runs whether or not the read succeeded, so the grids and statistics are rebuilt from
        ' whatever the tables now hold.
        ReadDataToView()
        ReCalc()
    End Sub

    Private Sub FileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        Dim Dialog As New SaveFileDialog

        Dialog.Filter = "InCap Data File (*.IDF)|*.IDF"
        Dialog.Title = "Save InCap Data File"

        If Dialog.ShowDialog() = DialogResult.OK Then
            SaveFile(Dialog.FileName)
        End If

    End Sub

    ''' <summary>
    ''' Returns False after showing a message when the file cannot be created or written; otherwise
    ''' it returns True. FileMode.Create empties an existing file first. strFilename and the caption
    ''' change only after WriteXml has finished without an exception.
    ''' </summary>
    Private Function SaveFile(ByVal Filename As String) As Boolean
        Dim objFileStream As IO.FileStream
        SaveFile = True

        Try
            objFileStream = New IO.FileStream(Filename, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.None)
        Catch Ex As Exception
            MessageBox.Show("Could not save data file:" & vbCrLf & Ex.Message, "I/O Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SaveFile = False
            Exit Function
        End Try

        Try
            ' IgnoreSchema writes only the table data, with no inline XSD. OpenFile relies on this
            ' when it reads the file into the existing tables.
            dsetMain.WriteXml(objFileStream, XmlWriteMode.IgnoreSchema)

            strFilename = Filename
            Title = Filename

        Catch Ex As Exception
            MessageBox.Show("Could not save data file:" & vbCrLf & Ex.Message, "Error Saving File", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SaveFile = False
        Finally
            objFileStream.Close()
        End Try

    End Function

    Private Sub FileExportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportData.Click
        ShowExportSelect(dgvViewData)
    End Sub

    Private Sub FileExportRaw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportRaw.Click
        ShowExportSelect(dgvViewRaw)
    End Sub

    Private Sub FileExportStat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportStat.Click
        ShowExportSelect(dgvStat)
    End Sub

    Private Sub ShowExportSelect(ByVal Grid As DataGridView)
        Dim Dialog As New SaveFileDialog
        Dim Delimiter As String = ","

        ' FilterIndex is one-based and follows this order: 1 is comma, 2 is semicolon and 3 is
        ' tab. The semicolon and tab entries both use the .TXT extension.
        Dialog.Filter = "Comma Seperated Values (*.CSV)|*.CSV|Semicolon Seperated Values (*.TXT)|*.TXT|Tab Seperated Values (*.TXT)|*.TXT"
        Dialog.Title = "Export Grid"

        If Dialog.ShowDialog() = DialogResult.OK Then

            Select Case Dialog.FilterIndex
                Case 1
                    Delimiter = ","
                Case 2
                    Delimiter = ";"
                Case 3
                    Delimiter = vbTab
            End Select

            ExportGrid(Grid, Dialog.FileName(), Delimiter)
        End If

    End Sub

    ''' <summary>
    ''' Writes a header line and then one line per grid row. Only visible columns that are not image
    ''' columns are written, in column order, and every field, the last one included, is followed by
    ''' the delimiter. Delimiter characters inside a value are deleted rather than quoted, and
    ''' DBNull becomes an empty field. For example, cells "A,1" and DBNull with a comma delimiter
    ''' give the line "A1,,".
    ''' </summary>
    Private Sub ExportGrid(ByVal Grid As DataGridView, ByVal Filename As String, ByVal Delimiter As String)
        Dim objStream As New IO.FileStream(Filename, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
        Dim objwriter As New IO.StreamWriter(objStream)
        Dim strOut As String
        Dim Col As DataGridViewColumn
        Dim Row As DataGridViewRow

        strOut = ""
        ' The writer and the file are closed even when building a line fails.
        Try
            For Each Col In Grid.Columns
                ' Image columns hold no value to write, so they have no header either.
                If Col.Visible = True And Col.CellType.Name <> "DataGridViewImageCell" Then
                    strOut &= Col.HeaderCell.Value.ToString & Delimiter
                End If
            Next

            objwriter.WriteLine(strOut)

            For Each Row In Grid.Rows
                strOut = ""
                For Each Col In Grid.Columns
                    If Col.Visible = True And Col.CellType.Name <> "DataGridViewImageCell" Then
                        strOut &= Replace(IIf(Row.Cells(Col.Name).Value Is DBNull.Value, "", Row.Cells(Col.Name).Value.ToString), Delimiter, "") & Delimiter
                    End If
                Next

                ' A failed write shows a message and ends the export. Lines already written stay
                ' in the file, and the Finally block still closes the writer and the stream.
                Try
                    objwriter.WriteLine(strOut)
                Catch Ex As Exception
                    MessageBox.Show("Couldn't export table:" & vbCrLf & Ex.Message, "Error in Exporting", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End Try

            Next
        Finally
            objwriter.Close()
            objStream.Close()
        End Try

        objStream = Nothing
        objwriter = Nothing

    End Sub

#End Region

    Private Sub Start_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        StartExperiment()
    End Sub

    ''' <summary>
    ''' Does nothing unless both lists have items and a unit number has been typed. Each start
    ''' selects the first subject. The menus and Start button are locked before the unit is set up.
    ''' </summary>
    Private Sub StartExperiment()
        If lstSubjects.Items.Count = 0 Or lstExperiments.Items.Count = 0 Then
            Exit Sub
        End If

        lstSubjects.SelectedIndex = 0
        ' The first subject also needs a unit, as GetMeasurement does.
        If txtGetUnit.Text.Length = 0 Then Exit Sub

        ' Reset before the first measurement so the label reads "Trial 1 / n".
        Iteration = 0

        mnuOptionsSerialPort.Enabled = False
        cmdStart.Enabled = False
        cmdStop.Enabled = True
        mnuFile.Enabled = False

        ' The lstSubjects items are DataRowView rows, so the name comes from the Subject_Name
        ' column of the selected row.
        LoadSubjectAlert(CStr(DirectCast(lstSubjects.SelectedItem, DataRowView)("Subject_Name")), CInt(txtGetUnit.Text))

        ' Ad hoc mode has no case here, so it only gets the locked controls and LoadSubjectAlert.
        ' In the other two modes, State and the list or group locks change only when
        ' GetMeasurement reports that the first measurement started.
        Select Case OperatingMode
            Case OperatingModeType.FixedInteractive
                If GetMeasurement(False) Then
                    State = 11

                    lstExperiments.Enabled = False
                    lstSubjects.Enabled = False
                End If
            Case OperatingModeType.FullyAutomatic
                If GetMeasurement(False) Then
                    State = 101

                    grpTakeMeasurement.Enabled = False
                End If
        End Select
    End Sub

    Private Sub Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        StopExperiment(False)
    End Sub

    ''' <summary>
    ''' Frees the controls that StartExperiment locked and sets the mode's idle state. Finished only
    ''' chooses the message: Stop_Click passes False, which gives "Experiment Stopped".
    ''' </summary>
    Private Sub StopExperiment(ByVal Finished As Boolean)
        mnuOptionsSerialPort.Enabled = True
        cmdStart.Enabled = True
        cmdStop.Enabled = False
        mnuFile.Enabled = True

        Select Case OperatingMode
            Case OperatingModeType.AdHoc

            Case OperatingModeType.FixedInteractive
                State = 10

                ' The labels are blanked directly, because the Iteration setter would write a
                ' "Trial" text in this mode instead of clearing it.
                lblExperimentStatus2.Text = ""
                lblExperimentStatus3.Text = ""

                lstExperiments.Enabled = True
                lstSubjects.Enabled = True
            Case OperatingModeType.FullyAutomatic
                State = 100

                ' TimeRemaining turns timerInterval on, so the timer is stopped after it.
                TimeRemaining = 0
                timerInterval.Enabled = False

                lblExperimentStatus2.Text = ""
                lblExperimentStatus3.Text = ""

                grpTakeMeasurement.Enabled = True
        End Select

        If Finished Then
            MessageBox.Show("Experiment Finished", My.Application.Info.ProductName & " v" & My.Application.Info.Version.ToString(3), MessageBoxButtons.OK)
        Else
            MessageBox.Show("Experiment Stopped", My.Application.Info.ProductName & " v" & My.Application.Info.Version.ToString(3), MessageBoxButtons.OK)
        End If
    End Sub


    ''' <summary>
    ''' Sets up the unit in a fixed order: the method settings, then the experiment, then the
    ''' subject. Each step runs only if the ones before it succeeded. With SetupOnly True it stops
    ''' there; otherwise it also starts a measurement. It returns True only when every step it
    ''' called succeeded. It returns False at once when no unit number is entered or the port is
    ''' closed.
    ''' </summary>
    Private Function GetMeasurement(ByVal SetupOnly As Boolean) As Boolean
        Dim boolResult As Boolean = False
        Dim IncapUnit, SubjectID, ExperimentID As Integer

        If txtGetUnit.Text.Length = 0 Or SerialPort.IsOpen = False Then
            Exit Function
        End If

        IncapUnit = CInt(txtGetUnit.Text)
        ' Both lists supply their record IDs through SelectedValue.
        SubjectID = CInt(lstSubjects.SelectedValue)
        ExperimentID = CInt(lstExperiments.SelectedValue)

        ' If MeasurementMethod is none of these three, boolResult stays False and the case is
        ' reported as a setup failure.
        If MeasurementMethod = MeasurementMethodType.Averaging Then
            boolResult = Unit.SetAveragingSettings(IncapUnit, CInt(numAverageDuration.Value))
        ElseIf MeasurementMethod = MeasurementMethodType.Stable Then
            boolResult = Unit.SetStableSettings(IncapUnit, CInt(numStableThreshold.Value), CSng(numStableTime.Value), CInt(numSampleTimeout.Value))
        ElseIf MeasurementMethod = MeasurementMethodType.Streaming Then
            boolResult = Unit.SetStreamingSettings(IncapUnit, CInt(numStreamDuration.Value))
        End If

        If boolResult Then
            boolResult = boolResult And Unit.SetExperiment(IncapUnit, ExperimentID)
        End If

        If boolResult Then
            boolResult = boolResult And Unit.SetSubject(IncapUnit, SubjectID)
        End If


        ' Set here so that the SetupOnly exit below returns the setup result.
        GetMeasurement = boolResult

        If boolResult = False Then
            slblStatus.Text = "Failed to setup Incap Unit " & IncapUnit & " on " & SerialPort.PortName
        Else
            If SetupOnly Then
                Exit Function
            End If

            ' With SetupOnly False, the return value is replaced by the result of starting the
            ' measurement.
            boolResult = boolResult And Unit.StartMeasurement(IncapUnit)

            If boolResult = False Then
                slblStatus.Text = "Failed to start measurement on Incap Unit " & IncapUnit & " on " & SerialPort.PortName
            End If

            GetMeasurement = boolResult
        End If


        Exit Function

    End Function

#Region "SerialPort"

    ''' <summary>
    ''' Options > Serial Port: reopens SerialPort on the chosen port and keeps its name for the
    ''' next start.
    ''' </summary>
    Private Sub SerialPorts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOptionsSerialPorts.SelectedIndexChanged
        ' A SerialPort's PortName cannot be changed while the port is open, so the port is closed
        ' first.
        If SerialPort.IsOpen Then SerialPort.Close()

        Try
            SerialPort.PortName = CStr(cboOptionsSerialPorts.SelectedItem)
            SerialPort.Open()
            ' Stored only after Open succeeds, so a port that failed to open is not remembered.
            My.Settings.CommPort = SerialPort.PortName
            slblStatus.Text = "Opened " & SerialPort.PortName
        Catch Ex As Exception
            slblStatus.Text = "Could not open " & CStr(cboOptionsSerialPorts.SelectedItem) & ": " & Ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Waits for serial input to settle, then handles it by measurement method. In averaging and
    ''' stable modes, 96 or more pending bytes are read at once. A read of exactly 96 characters is
    ''' translated as it is, a read of 101 loses its first five characters, and any other count is
    ''' read and dropped. The result is left in newMeasurement, with boolNewMeas set. In stable
    ''' mode, a 15-byte message can set boolUnstable. In streaming mode, the input is cut into raw
    ''' samples.
    ''' </summary>
    Private Sub SerialPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort.DataReceived
        Dim LastRead As Integer

        Dim intBytesToRead, intBytesRead As Integer
        Dim Reader As New IO.StreamReader(SerialPort.BaseStream)
        ' The buffer holds ReadBufferSize characters, so a single Read can take everything that is
        ' pending.
        Dim buf(SerialPort.ReadBufferSize - 1) As Char
        Dim strRead As String

        Dim strLines As String()
        Dim strLine As String
        Dim i As Integer
        Dim intFirstChar As Integer

        Do
            intBytesToRead = SerialPort.BytesToRead

            If intBytesToRead = 0 Then
                Exit Sub
            End If

            If intBytesToRead >= 96 And (MeasurementMethod = MeasurementMethodType.Averaging Or MeasurementMethod = MeasurementMethodType.Stable) Then
                intBytesRead = Reader.Read(buf, 0, intBytesToRead)
                If intBytesRead = 96 Then
                    strRead = New String(buf)
                ElseIf intBytesRead = 101 Then
                    ' Dropping the first five characters leaves the same length as the
                    ' 96-character case.
                    strRead = New String(buf).Substring(5)
                Else
                    Exit Sub
                End If

                newMeasurement = TranslateMeasurement(strRead)
                boolNewMeas = True

                Exit Do
            End If

            ' The loop ends when two polls 10 ms apart see the same count, such as 40 and then 40.
            ' At that point the input has stopped growing and is handled below.
            If LastRead = intBytesToRead Then
                Exit Do
            Else
                LastRead = intBytesToRead
            End If

            Thread.Sleep(10)
        Loop

        ' Reached with exactly 15 bytes pending. Peek looks at the first character without
        ' consuming it, so other input is left unread.
        If intBytesToRead = 15 And MeasurementMethod = MeasurementMethodType.Stable Then
            intFirstChar = Reader.Peek()
            If intFirstChar = 64 Then ' Peek found expected @ sign
                intBytesRead = Reader.Read(buf, 0, intBytesToRead)
                strRead = New String(buf)

                If strRead.IndexOf("UNSTABLE") > 0 Then
                    ' The status bar belongs to the form's thread, which sets it.
                    Invoke(New MethodInvoker(Sub() slblStatus.Text = "Unstable reading on " & SerialPort.PortName))
                    boolUnstable = True
                End If
            End If
        End If

        If MeasurementMethod = MeasurementMethodType.Streaming Then
            intBytesRead = Reader.Read(buf, 0, intBytesToRead)
            ' A line that the last read cut off is completed by this one.
            strRead = strRawLineStart & New String(buf, 0, intBytesRead)

            ' Only carriage returns split lines. Fragments of one character, or without a comma,
            ' are not raw samples and are skipped. The last fragment has no carriage return yet:
            ' it is kept for the next read.
            strLines = strRead.Split(New Char() {ControlChars.Cr})
            strRawLineStart = strLines(strLines.Length - 1)
            ' Blanking the kept fragment makes the loop skip it. For example, with an empty
            ' strRawLineStart, the input "1,2" CR "3,4" CR "5," queues two samples and keeps "5,"
            ' for the next event.
            strLines(strLines.Length - 1) = ""

            For Each strLine In strLines
                If strLine.Length > 1 And strLine.IndexOf(",") > -1 Then
                    RawBuffer.Enqueue(TranslateRaw(strLine))
                End If
            Next

            ' New samples are staged in RawBuffer and moved to RawData under the lock that
            ' Measurement_Tick also takes, so the two threads never use RawData at once.
            SyncLock RawData
                ' If boolRawDataInUse is set, the new samples stay in RawBuffer and are moved on a
                ' later event.
                If boolRawDataInUse = False Then
                    boolRawDataInUse = True

                    ' The loop bound is read once, so exactly the samples staged so far are moved.
                    For i = 1 To RawBuffer.Count
                        RawData.Enqueue(RawBuffer.Dequeue)
                    Next
                    boolRawDataInUse = False
                End If
            End SyncLock
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Stores one reading as a new dtData row, shows it in dgvViewData and refreshes the statistics
    ''' with ReCalc. The trial number is one more than the highest trial already stored for the same
    ''' subject and experiment: trials 1, 2 and 4 give 5, and no trials give 1. Left and right are
    ''' stored as text with two decimals, so 3.456 becomes "3.46".
    ''' </summary>
    Private Sub AddMeasurement(ByVal Data As InCapData)
        Dim Row As DataRow
        Dim ParentSubjectRow As DataRow
        Dim ParentExperimentRow As DataRow
        Dim CheckSubjectRow As DataRow
        Dim ViewRow As New DataGridViewRow
        Dim intCurrentTrial As Integer

        ' Switches to the measurements tab so the new row can be seen.
        tabsData.SelectedTab = tabMeasurements

        Row = dtData.NewRow()

        intCurrentTrial = 0
        ' Data.Animal is used as the subject ID. Both IDs are compared as quoted values in the
        ' filter expression.
        For Each CheckSubjectRow In dtData.Select("Subject_ID = '" & Data.Animal & "' and Experiment_ID = '" & Data.Experiment & "'")
            If CheckSubjectRow.Item(dcolDataTrial) > intCurrentTrial Then
                intCurrentTrial = CInt(CheckSubjectRow.Item(dcolDataTrial))
            End If
        Next

        With Row
            .Item(dcolDataExperimentID) = Data.Experiment
            .Item(dcolDataSubjectID) = Data.Animal
            .Item(dcolDataUnitID) = Data.Unit
            .Item(dcolDataTrial) = intCurrentTrial + 1
            .Item(dcolDataLeft) = Format(Data.Left, "0.00")
            .Item(dcolDataRight) = Format(Data.Right, "0.00")
            .Item(dcolDataDatetime) = Now()
        End With

        ' A row that breaks a table constraint, such as a missing parent subject or experiment, is
        ' dropped with a message. The grid and statistics are then left unchanged.
        Try
            ' Row is only a template and is not added itself. LoadDataRow copies its ItemArray
            ' into dtData, or updates the existing row instead when the table has a primary key
            ' that matches.
            dtData.LoadDataRow(Row.ItemArray, LoadOption.OverwriteChanges)
        Catch Ex As System.Data.InvalidConstraintException
            MessageBox.Show("Could not add measurement:" & vbCrLf & Ex.Message, "Error Adding Measurement", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Catch Ex As Exception
            MessageBox.Show("Could not add measurement:" & vbCrLf & Ex.Message, "Error Adding Measurement", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The SubjectsData and ExperimentsData relations supply the subject name, group and
        ' experiment name, so the grid shows text instead of IDs.
        ParentSubjectRow = Row.GetParentRow("SubjectsData")
        ParentExperimentRow = Row.GetParentRow("ExperimentsData")

        ' CreateCells gives the row one cell for each dgvViewData column, so cells can then be set
        ' by column index.
        ViewRow.CreateCells(dgvViewData)

        With ViewRow
            .Cells(colViewSubjectName.Index).Value = ParentSubjectRow.Item(dcolSubjectName)
            .Cells(colViewGroup.Index).Value = ParentSubjectRow.Item(dcolSubjectGroup)
            .Cells(colViewExperimentName.Index).Value = ParentExperimentRow.Item(dcolExperimentName)
            .Cells(colViewTrial.Index).Value = intCurrentTrial + 1
            .Cells(colViewLeft.Index).Value = Format(Data.Left, "0.00")
            .Cells(colViewRight.Index).Value = Format(Data.Right, "0.00")
            .Cells(colViewDatetime.Index).Value = Now()
        End With

        dgvViewData.Rows.Add(ViewRow)

        ReCalc()
    End Sub

End Class
