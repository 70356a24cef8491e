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

End Class
