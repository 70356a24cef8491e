' STAND-IN, not the real serial port or device: System.IO.Ports.SerialPort and the InCap units
' on its line. Mono's SerialPort cannot carry this program, so when InCap is not built on Windows
' this class is compiled into it in place of System.dll's. It has only the members InCap calls.
'
' The line has one port, COM1. The units on it are the addresses in the environment variable
' INCAP_UNITS (comma-separated, default 1); any other address stays silent. A unit answers
' "OK" CR LF to STR-, DSWS, ESWS, STR+, SDUR, SANI, SEXP, SSTH, SNSS and STRT and keeps the values
' they set; it answers SVER with its version and " OK" CR LF. The loads on its plates come from
' the file named by INCAP_LOADS, one "left,right" pair of grams a line, one line per second of
' measuring, taken in turn; without that file both plates read 0. Both are read when the port
' opens. A second of measuring takes a tenth of a real second here.
'
' After STRT a unit measures in the mode last set (STR- or DSWS: Averaging, ESWS: Stable, STR+:
' Streaming) and sends, after its OK and as a chunk of its own:
'   Averaging: the result record of the mean of the next SDUR seconds;
'   Stable: the record of the mean of the first run of consecutive seconds, as long as the stable
'     time (SNSS tenths, rounded up to whole seconds, at least one), in which left and right each
'     vary by no more than SSTH grams, or "@", the 3-digit address and " UNSTABLE" CR LF when
'     SDUR seconds pass without one;
'   Streaming: the next SDUR samples as "left,right" lines ended by CR LF.
' The result record has the layout that TranslateMeasurement in src/modGlobal.vb reads.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Text
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Class SerialPort
        Inherits Component

        Private Const SecondMs As Integer = 100
        Private Const Version As String = "1.00"

        Private ReadOnly Received As New StringBuilder
        Private ReadOnly EventLock As New Object
        Private ReadOnly Units As New Dictionary(Of Integer, InCapUnit)
        Private ReadOnly Loads As New List(Of Double())
        Private NextLoad As Integer
        Private _IsOpen As Boolean
        Private ReadOnly _BaseStream As Stream

        Public Event DataReceived As SerialDataReceivedEventHandler

        Public Property PortName As String = "COM1"
        Public Property ReceivedBytesThreshold As Integer = 1
        Public Property ReadTimeout As Integer = -1
        Public ReadOnly Property ReadBufferSize As Integer = 4096

        Public Sub New(ByVal Container As IContainer)
            Container.Add(Me)
            _BaseStream = New PortStream(Me)
        End Sub

        Public Shared Function GetPortNames() As String()
            Return New String() {"COM1"}
        End Function

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return _IsOpen
            End Get
        End Property

        Public ReadOnly Property BaseStream As Stream
            Get
                Return _BaseStream
            End Get
        End Property

        Public ReadOnly Property BytesToRead As Integer
            Get
                SyncLock Received
                    Return Received.Length
                End SyncLock
            End Get
        End Property

        Public Sub Open()
            Dim LoadFile As String = Environment.GetEnvironmentVariable("INCAP_LOADS")
            Dim Fields() As String

            If _IsOpen Then Throw New InvalidOperationException("The port is already open.")
            If Array.IndexOf(GetPortNames(), PortName) < 0 Then Throw New IOException("The port '" & PortName & "' does not exist.")

            Units.Clear()
            For Each Address As String In If(Environment.GetEnvironmentVariable("INCAP_UNITS"), "1").Split(","c)
                Units(Integer.Parse(Address.Trim())) = New InCapUnit(Integer.Parse(Address.Trim()))
            Next

            Loads.Clear()
            NextLoad = 0
            If Not String.IsNullOrEmpty(LoadFile) AndAlso File.Exists(LoadFile) Then
                For Each Line As String In File.ReadAllLines(LoadFile)
                    Fields = Line.Split(","c)
                    If Fields.Length < 2 Then Continue For
                    Loads.Add(New Double() {Double.Parse(Fields(0), CultureInfo.InvariantCulture), Double.Parse(Fields(1), CultureInfo.InvariantCulture)})
                Next
            End If

            _IsOpen = True
        End Sub

        Public Sub Close()
            _IsOpen = False
            For Each Unit As InCapUnit In Units.Values
                Unit.Run += 1
            Next
            DiscardInBuffer()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If _IsOpen Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Sub DiscardInBuffer()
            SyncLock Received
                Received.Clear()
            End SyncLock
        End Sub

        ''' <summary>
        ''' Hands one command line, such as "@001 SDUR 004" CR LF, to the unit it addresses.
        ''' </summary>
        Public Sub Write(ByVal Text As String)
            Dim Command As String = Text.Trim()
            Dim Address As Integer
            Dim Unit As InCapUnit = Nothing
            Dim Value As Integer

            If Not _IsOpen Then Throw New InvalidOperationException("The port is closed.")
            If Command.Length < 9 OrElse Command(0) <> "@"c Then Return
            If Not Integer.TryParse(Command.Substring(1, 3), Address) OrElse Not Units.TryGetValue(Address, Unit) Then Return
            Integer.TryParse(Command.Substring(9).Trim(), Value)

            Select Case Command.Substring(5, 4)
                Case "SVER"
                    Receive(Version & " OK" & vbCrLf)
                    Return
                Case "STR-", "DSWS", "ESWS", "STR+"
                    Unit.Mode = Command.Substring(5, 4)
                Case "SDUR"
                    Unit.Duration = Value
                Case "SANI"
                    Unit.Animal = Value
                Case "SEXP"
                    Unit.Experiment = Value
                Case "SSTH"
                    Unit.Threshold = Value
                Case "SNSS"
                    Unit.StableTenths = Value
                Case "STRT"
                    Unit.Run += 1
                    Dim Run As Integer = Unit.Run
                    Dim Measuring As New Thread(Sub() Measure(Unit, Run))
                    Measuring.IsBackground = True
                    Measuring.Start()
                Case Else
                    Return
            End Select
            Receive("OK" & vbCrLf)
        End Sub

        Private Sub Measure(ByVal Unit As InCapUnit, ByVal Run As Integer)
            Dim Window As New List(Of Double())
            Dim StableSeconds As Integer = Math.Max(1, CInt(Math.Ceiling(Unit.StableTenths / 10.0)))
            Dim Load() As Double

            For Second As Integer = 1 To Unit.Duration
                Thread.Sleep(SecondMs)
                If Run <> Unit.Run Then Return
                Load = TakeLoad()

                Select Case Unit.Mode
                    Case "STR+"
                        Receive(Load(0).ToString("0.00", CultureInfo.InvariantCulture) & "," & Load(1).ToString("0.00", CultureInfo.InvariantCulture) & vbCrLf)
                    Case "ESWS"
                        Window.Add(Load)
                        If Window.Count > StableSeconds Then Window.RemoveAt(0)
                        If Window.Count = StableSeconds AndAlso Steady(Window, 0, Unit.Threshold) AndAlso Steady(Window, 1, Unit.Threshold) Then
                            Receive(Record(Unit, Window))
                            Return
                        End If
                    Case Else
                        Window.Add(Load)
                End Select
            Next

            Select Case Unit.Mode
                Case "ESWS"
                    Receive("@" & Unit.Address.ToString("000") & " UNSTABLE" & vbCrLf)
                Case "STR-", "DSWS"
                    Receive(Record(Unit, Window))
            End Select
        End Sub

        Private Function TakeLoad() As Double()
            SyncLock Loads
                If Loads.Count = 0 Then Return New Double() {0, 0}
                NextLoad += 1
                Return Loads((NextLoad - 1) Mod Loads.Count)
            End SyncLock
        End Function

        Private Shared Function Steady(ByVal Window As List(Of Double()), ByVal Side As Integer, ByVal Threshold As Integer) As Boolean
            Dim Lowest As Double = Double.MaxValue
            Dim Highest As Double = Double.MinValue

            For Each Load() As Double In Window
                Lowest = Math.Min(Lowest, Load(Side))
                Highest = Math.Max(Highest, Load(Side))
            Next
            Return Highest - Lowest <= Threshold
        End Function

        Private Shared Function Record(ByVal Unit As InCapUnit, ByVal Window As List(Of Double())) As String
            Dim Left, Right As Double

            For Each Load() As Double In Window
                Left += Load(0)
                Right += Load(1)
            Next
            Return String.Format(CultureInfo.InvariantCulture, "@{0:000} {1:000} {2:000} {3,10:0.00} {4,10:0.00}", _
                                 Unit.Address, Unit.Animal, Unit.Experiment, Left / Window.Count, Right / Window.Count).PadRight(94) & vbCrLf
        End Function

        ''' <summary>
        ''' What a unit sends lands in the input buffer; DataReceived follows on a worker thread once
        ''' ReceivedBytesThreshold bytes wait there.
        ''' </summary>
        Private Sub Receive(ByVal Text As String)
            SyncLock Received
                Received.Append(Text)
                Monitor.PulseAll(Received)
            End SyncLock
            If BytesToRead >= ReceivedBytesThreshold Then ThreadPool.QueueUserWorkItem(AddressOf RaiseDataReceived)
        End Sub

        Private Sub RaiseDataReceived(ByVal State As Object)
            ' One handler at a time, as a port's single event thread would run them.
            SyncLock EventLock
                If _IsOpen AndAlso BytesToRead >= ReceivedBytesThreshold Then RaiseEvent DataReceived(Me, Nothing)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Takes what waits in the input buffer, at most Count bytes; with nothing there it waits
        ''' up to ReadTimeout for the units to send.
        ''' </summary>
        Private Function ReadReceived(ByVal Buffer() As Byte, ByVal Offset As Integer, ByVal Count As Integer) As Integer
            Dim Taken As Integer

            SyncLock Received
                If Received.Length = 0 Then Monitor.Wait(Received, ReadTimeout)
                If Received.Length = 0 Then Throw New TimeoutException("The operation has timed out.")

                Taken = Math.Min(Count, Received.Length)
                Encoding.ASCII.GetBytes(Received.ToString(0, Taken), 0, Taken, Buffer, Offset)
                Received.Remove(0, Taken)
            End SyncLock
            Return Taken
        End Function

        Private Class InCapUnit
            Public ReadOnly Address As Integer
            Public Mode As String = "DSWS"
            Public Duration As Integer = 1
            Public Animal As Integer
            Public Experiment As Integer
            Public Threshold As Integer
            Public StableTenths As Integer = 10
            Public Run As Integer

            Public Sub New(ByVal Address As Integer)
                Me.Address = Address
            End Sub
        End Class

        Private Class PortStream
            Inherits Stream

            Private ReadOnly Port As SerialPort

            Public Sub New(ByVal Port As SerialPort)
                Me.Port = Port
            End Sub

            Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
                Return Port.ReadReceived(buffer, offset, count)
            End Function

            Public Overrides ReadOnly Property CanRead As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property CanSeek As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property CanWrite As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property Length As Long
                Get
                    Throw New NotSupportedException()
                End Get
            End Property

            Public Overrides Property Position As Long
                Get
                    Throw New NotSupportedException()
                End Get
                Set(ByVal value As Long)
                    Throw New NotSupportedException()
                End Set
            End Property

            Public Overrides Sub Flush()
            End Sub

            Public Overrides Function Seek(ByVal offset As Long, ByVal origin As SeekOrigin) As Long
                Throw New NotSupportedException()
            End Function

            Public Overrides Sub SetLength(ByVal value As Long)
                Throw New NotSupportedException()
            End Sub

            Public Overrides Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
                Throw New NotSupportedException()
            End Sub
        End Class

    End Class

End Namespace
