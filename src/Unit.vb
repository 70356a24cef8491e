''' <summary>
''' Drives measurement units over the main form's shared serial port with a line-based text
''' protocol. Each single-setting method builds a command from "@", a three-digit address, a
''' four-letter mnemonic and an optional three-digit argument, ending in CR LF. It sends the command
''' through TransactCommand, and most of these methods treat a reply of exactly "OK" as success,
''' showing it on the main form's status label. The Set...Settings methods chain those calls to
''' prepare a unit for one measurement mode. TransactCommand clears stale input before each write so
''' a reply cannot mix with earlier bytes.
''' </summary>
Public Class Unit
    Public Shared Function StartMeasurement(ByVal Address As Integer) As Boolean
        Dim strCommand As String
        Dim strReceived As String = ""
        StartMeasurement = False

        ' The command keeps a space before CR LF, so address 7 gives "@007 STRT " followed by CR
        ' LF.
        strCommand = "@" & Format(Address, "000") & " STRT " & vbCrLf
        If Unit.TransactCommand(strCommand, strReceived) > 0 Then
            StartMeasurement = Unit.IsOK(strReceived)
            If StartMeasurement Then MainForm.slblStatus.Text = "Measurement Started on Unit " & Address
        End If
    End Function

    ''' <summary>
    ''' Returns the reply with every "OK" removed and surrounding blanks trimmed. It returns an
    ''' empty string when the port is closed or no reply ends in a line terminator before the read
    ''' timeout.
    ''' </summary>
    Public Shared Function GetVersion(ByVal Address As Integer) As String
        Dim strCommand As String
        Dim strReceived As String = ""
        GetVersion = ""

        strCommand = "@" & Format(Address, "000") & " SVER" & vbCrLf
        If Unit.TransactCommand(strCommand, strReceived) > 0 Then
            strReceived = strReceived.Replace("OK", "")
            strReceived = strReceived.Trim
            GetVersion = strReceived
            MainForm.slblStatus.Text = "Unit " & Address & " Version " & strReceived & " on " & MainForm.SerialPort.PortName
        End If
    End Function

    Public Shared Function SetDuration(ByVal Address As Integer, ByVal Duration As Integer) As Boolean
        Dim strCommand As String
        Dim strReceived As String = ""
        SetDuration = False

        ' For example, address 5 and duration 30 give "@005 SDUR 030" plus CR LF; values above 999
        ' are formatted with more digits rather than cut.
        strCommand = "@" & Format(Address, "000") & " SDUR " & Format(Duration, "000") & vbCrLf
        If Unit.TransactCommand(strCommand, strReceived) > 0 Then
            SetDuration = Unit.IsOK(strReceived)
            If SetDuration Then MainForm.slblStatus.Text = "Duration = " & Duration & " on Unit " & Address
        End If
    End Function

    Public Shared Function SetSubject(ByVal Address As Integer, ByVal Animal As Integer) As Boolean
        Dim strCommand As String
        Dim strReceived As String = ""
        SetSubject = False

        strCommand = "@" & Format(Address, "000") & " SANI " & Format(Animal, "000") & vbCrLf
        If Unit.TransactCommand(strCommand, strReceived) > 0 Then
            SetSubject = Unit.IsOK(strReceived)
            If SetSubject Then MainForm.slblStatus.Text = "Animal = " & Animal & " on Unit " & Address
        End If
    End Function

    Public Shared Function SetExperiment(ByVal Address As Integer, ByVal Experiment As Integer) As Boolean
        Dim strCommand As String
        Dim strReceived As String = ""
        SetExperiment = False

        strCommand = "@" & Format(Address, "000") & " SEXP " & Format(Experiment, "000") & vbCrLf
        If Unit.TransactCommand(strCommand, strReceived) > 0 Then
            SetExperiment = Unit.IsOK(strReceived)
            If SetExperiment Then MainForm.slblStatus.Text = "Experiment = " & Experiment & " on Unit " & Address
        End If
    End Function

    Public Shared Function SetMode(ByVal Address As Integer, ByVal Mode As MeasurementMethodType) As Boolean
        Dim strCommand As String
        Dim strReceived As String = ""
        SetMode = False

        ' Averaging takes two commands, STR- then DSWS, and succeeds only if both reply OK; DSWS
        ' is not sent once STR- fails. Every other mode needs one command.
        If Mode = MeasurementMethodType.Averaging Then
            strCommand = "@" & Format(Address, "000") & " STR-" & vbCrLf
            If Unit.TransactCommand(strCommand, strReceived) > 0 Then
                If Unit.IsOK(strReceived) Then
                    strCommand = "@" & Format(Address, "000") & " DSWS" & vbCrLf
                    If Unit.TransactCommand(strCommand, strReceived) > 0 Then
                        SetMode = Unit.IsOK(strReceived)
                    End If
                End If
            End If
        Else
            strCommand = "@" & Format(Address, "000") & IIf(Mode = MeasurementMethodType.Stable, " ESWS", " STR+") & vbCrLf
            If Unit.TransactCommand(strCommand, strReceived) > 0 Then SetMode = Unit.IsOK(strReceived)
        End If

        If SetMode Then
            Select Case Mode
                Case MeasurementMethodType.Averaging
                    MainForm.slblStatus.Text = "Unit " & Address & " set to Averaging Mode"
                Case MeasurementMethodType.Stable
                    MainForm.slblStatus.Text = "Unit " & Address & " set to Stable Mode"
                Case MeasurementMethodType.Streaming
                    MainForm.slblStatus.Text = "Unit " & Address & " set to Streaming Mode"
            End Select
        End If
    End Function

    Public Shared Function SetThreshWeight(ByVal Address As Integer, ByVal Grams As Integer) As Boolean
        Dim strCommand As String
        Dim strReceived As String = ""
        SetThreshWeight = False

        strCommand = "@" & Format(Address, "000") & " SSTH " & Format(Grams, "000") & vbCrLf
        If Unit.TransactCommand(strCommand, strReceived) > 0 Then
            SetThreshWeight = Unit.IsOK(strReceived)
            If SetThreshWeight Then MainForm.slblStatus.Text = "Stable Threshold = " & Grams & " grams on Unit " & Address
        End If
    End Function

    Public Shared Function SetStableTime(ByVal Address As Integer, ByVal Time As Single) As Boolean
        Dim strCommand As String
        Dim strReceived As String = ""
        ' Converts seconds to tenths, rounded to the nearest integer. For example, 1.24 gives 12,
        ' sent as "012"; 0.04 rounds to 0 and is raised to 1; and 30 gives 300, which is capped at
        ' 255.
        Dim intTime As Integer = Time * 10
        If intTime = 0 Then intTime = 1
        If intTime > 255 Then intTime = 255

        SetStableTime = False

        strCommand = "@" & Format(Address, "000") & " SNSS " & Format(intTime, "000") & vbCrLf
        If Unit.TransactCommand(strCommand, strReceived) > 0 Then
            SetStableTime = Unit.IsOK(strReceived)
            If SetStableTime Then MainForm.slblStatus.Text = "Stable Time = " & Time & " sec on Unit " & Address
        End If
    End Function

    Public Shared Function SetAveragingSettings(ByVal Address As Integer, _
                                                ByVal Duration As Integer) As Boolean

        ' The non-short-circuit And still sends every later command after a failure, and the
        ' result is True only when every step replies OK.
        SetAveragingSettings = True
        SetAveragingSettings = SetAveragingSettings And Unit.SetMode(Address, MeasurementMethodType.Averaging)
        SetAveragingSettings = SetAveragingSettings And Unit.SetDuration(Address, Duration)
    End Function

    Public Shared Function SetStableSettings(ByVal Address As Integer, _
                                             ByVal Threshold As Integer, _
                                             ByVal Time As Single, _
                                             ByVal Timeout As Integer) As Boolean

        SetStableSettings = True
        SetStableSettings = SetStableSettings And Unit.SetMode(Address, MeasurementMethodType.Stable)
        ' Timeout is sent as the SDUR value; all four commands go out in this order even after one
        ' fails.
        SetStableSettings = SetStableSettings And Unit.SetDuration(Address, Timeout)
        SetStableSettings = SetStableSettings And Unit.SetThreshWeight(Address, Threshold)
        SetStableSettings = SetStableSettings And Unit.SetStableTime(Address, Time)
    End Function

    Public Shared Function SetStreamingSettings(ByVal Address As Integer, _
                                                ByVal Duration As Integer) As Boolean

        SetStreamingSettings = True
        SetStreamingSettings = SetStreamingSettings And Unit.SetMode(Address, MeasurementMethodType.Streaming)
        SetStreamingSettings = SetStreamingSettings And Unit.SetDuration(Address, Duration)
    End Function

    ''' <summary>
    ''' Writes strCommand and, when a response is wanted, reads until the data ends in CR LF or LF
    ''' CR. It then stores the text without those two characters, trimmed, in strReceived. It
    ''' returns the number of characters read, terminator included, or 0 when the port is closed, no
    ''' response is requested, or reading throws. Callers take a positive count as the only sign
    ''' that strReceived holds a reply.
    ''' </summary>
    Private Shared Function TransactCommand(ByVal strCommand As String, ByRef strReceived As String, Optional ByVal boolResponse As Boolean = True, Optional ByVal intTimeout As Integer = 150) As Integer
        Dim intReceived As Integer = 0
        Dim _SerialPort As IO.Ports.SerialPort = MainForm.SerialPort
        Dim boolComplete As Boolean = False
        ' Sized to the port's read buffer so repeated reads can accumulate a whole reply in one
        ' array.
        Dim arrPackets(_SerialPort.ReadBufferSize - 1) As Char

        If Not _SerialPort.IsOpen() Then Return 0
        Dim myReader As New System.IO.StreamReader(_SerialPort.BaseStream)
        With _SerialPort
            ' A read that waits longer than intTimeout milliseconds throws, which ends the loop
            ' through the Catch below.
            .ReadTimeout = intTimeout
            'Flush the buffer and Write the Request String...
            .DiscardInBuffer()
            .Write(strCommand)

            If Not boolResponse Then Exit Function

            'If we need to read data...
            Try
                While (Not boolComplete)
                    ' Each pass appends up to 64 characters after those already held, so a reply
                    ' split across several reads is rebuilt in order.
                    intReceived = intReceived + myReader.Read(arrPackets, intReceived, 64)
                    If intReceived >= 2 Then
                        If (arrPackets(intReceived - 2) = ControlChars.Lf And arrPackets(intReceived - 1) = ControlChars.Cr) Or (arrPackets(intReceived - 2) = ControlChars.Cr And arrPackets(intReceived - 1) = ControlChars.Lf) Then
                            boolComplete = True
                        End If
                    End If
                End While
            Catch ex As Exception
                ' Drops the trailing CR LF from the command so the status message stays on one
                ' line.
                MainForm.slblStatus.Text = "Failed: " & strCommand.Substring(0, strCommand.Length - 2) & ", " & ex.Message & " on " & _SerialPort.PortName
                strReceived = ""
                TransactCommand = 0
                Try
                    ' Clears any leftover partial reply so the next transaction starts empty; a
                    ' failure here is ignored.
                    .DiscardInBuffer()
                Catch ex1 As Exception

                End Try

                Exit Function
            End Try
            ' Keeps intReceived - 2 characters, which cuts off the two terminator characters; for
            ' example, "OK" plus CR LF gives 4 read and 2 kept.
            ReDim Preserve arrPackets(intReceived - 3)
            strReceived = New String(arrPackets).Trim
            TransactCommand = intReceived

        End With
    End Function

    Private Shared Function IsOK(ByVal Received As String) As Boolean
        ' The comparison is exact and case-sensitive, and it relies on TransactCommand having
        ' trimmed the reply.
        IsOK = (Received = "OK")
    End Function

End Class
