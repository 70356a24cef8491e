Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private boolNewMeas As Boolean = False
    Private boolUnstable As Boolean = False
    Private newMeasurement As InCapData
    ''' <summary>
    ''' Both raw-sample queues are created with the form and start empty.
    ''' </summary>
    Private RawData As New Queue(Of InCapRaw)
    Private RawBuffer As New Queue(Of InCapRaw)
    ''' <summary>
    ''' The start of a streamed line whose carriage return has not been read yet.
    ''' </summary>
    Private strRawLineStart As String = ""
    Private boolRawDataInUse As Boolean = False
    Private MeasurementMethod As MeasurementMethodType
    Private OperatingMode As OperatingModeType
    Private intState As Integer
    Private intIteration As Integer
    Private intTimeRemaining As Integer
    Private strFilename As String = ""
    Private GoodUnits As New List(Of Integer)
    Private BadUnits As New List(Of Integer)

    ''' <summary>
    ''' InitializeComponent must run first; until then every designer-declared control, timer and
    ''' table field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Rebuilds the Measurements view from dtData and the Raw Data view from dtRaw, each row
    ''' filled as AddMeasurement and AddRaw fill theirs.
    ''' </summary>
    Private Sub ReadDataToView()
        Dim ViewRow As DataGridViewRow
        Dim SubjectRow, ExperimentRow As DataRow

        dgvViewData.Rows.Clear()
        For Each Row As DataRow In dtData.Rows
            SubjectRow = Row.GetParentRow("SubjectsData")
            ExperimentRow = Row.GetParentRow("ExperimentsData")
            ' A file that failed to read may leave rows without their subject or experiment.
            If SubjectRow Is Nothing OrElse ExperimentRow Is Nothing Then Continue For

            ViewRow = New DataGridViewRow
            ViewRow.CreateCells(dgvViewData)
            With ViewRow
                .Cells(colViewSubjectName.Index).Value = SubjectRow.Item(dcolSubjectName)
                .Cells(colViewGroup.Index).Value = SubjectRow.Item(dcolSubjectGroup)
                .Cells(colViewExperimentName.Index).Value = ExperimentRow.Item(dcolExperimentName)
                .Cells(colViewTrial.Index).Value = Row.Item(dcolDataTrial)
                .Cells(colViewLeft.Index).Value = Format(Row.Item(dcolDataLeft), "0.00")
                .Cells(colViewRight.Index).Value = Format(Row.Item(dcolDataRight), "0.00")
                .Cells(colViewDatetime.Index).Value = Row.Item(dcolDataDatetime)
            End With
            dgvViewData.Rows.Add(ViewRow)
        Next

        dgvViewRaw.Rows.Clear()
        For Each Row As DataRow In dtRaw.Rows
            SubjectRow = Row.GetParentRow("SubjectsRaw")
            ExperimentRow = Row.GetParentRow("ExperimentsRaw")
            If SubjectRow Is Nothing OrElse ExperimentRow Is Nothing Then Continue For

            ViewRow = New DataGridViewRow
            ViewRow.CreateCells(dgvViewRaw)
            With ViewRow
                .Cells(colRawSubjectName.Index).Value = SubjectRow.Item(dcolSubjectName)
                .Cells(colRawGroup.Index).Value = SubjectRow.Item(dcolSubjectGroup)
                .Cells(colRawExperimentName.Index).Value = ExperimentRow.Item(dcolExperimentName)
                .Cells(colRawSample.Index).Value = Row.Item(dcolRawSample)
                .Cells(colRawLeft.Index).Value = Format(Row.Item(dcolRawLeft), "0.00")
                .Cells(colRawRight.Index).Value = Format(Row.Item(dcolRawRight), "0.00")
                .Cells(colRawDatetime.Index).Value = Row.Item(dcolRawDatetime)
            End With
            dgvViewRaw.Rows.Add(ViewRow)
        Next
    End Sub

    ''' <summary>
    ''' Asks each unit that a subject names for its version, once: a unit that answers goes to
    ''' GoodUnits, a silent one to BadUnits.
    ''' </summary>
    Private Sub ValidateUnits()
        Dim UnitID As Integer

        GoodUnits.Clear()
        BadUnits.Clear()

        For Each SubjectRow As DataRow In dtSubjects.Rows
            If SubjectRow.IsNull(dcolSubjectUnitID) Then Continue For
            UnitID = CInt(SubjectRow.Item(dcolSubjectUnitID))
            If GoodUnits.Contains(UnitID) Or BadUnits.Contains(UnitID) Then Continue For

            If Unit.GetVersion(UnitID).Length > 0 Then
                GoodUnits.Add(UnitID)
            Else
                BadUnits.Add(UnitID)
            End If
        Next
    End Sub

End Class
