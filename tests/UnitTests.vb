''' <summary>
''' A unit on the serial line: the port, checking units, setting them up, and ad hoc measurements.
''' </summary>
Public Class UnitTests

    ''' <summary>
    ''' The expected trials match averages of four pairs: the first four give 50.5 left and 48.0
    ''' right, and the last four give (62+40+58+45)/4 = 51.25 and (35+55+42+51)/4 = 45.75.
    ''' </summary>
    Friend Shared ReadOnly Loads As String() = {"50,48", "50.5,48.5", "51,47.5", "50.5,48", "62,35", "40,55", "58,42", "45,51"}

    <Fact>
    Public Sub ChosenSerialPortOpensOrSaysWhyNot()
        UI.Run("1", Loads,
            Sub(Ui)
                ' Starts from another port, so the last assert shows that the setting follows the
                ' port that opened.
                Global.InCap.My.MySettings.Default.CommPort = "COM7"

                Ui.Form.cboOptionsSerialPorts.Items.Add("COM9")
                ' Choosing a port opens it at once: COM9 fails, the status says why, and the port
                ' stays closed.
                Ui.Form.cboOptionsSerialPorts.SelectedItem = "COM9"
                Assert.False(Ui.Form.SerialPort.IsOpen)
                Assert.StartsWith("Could not open COM9", Ui.Status())

                Ui.Form.cboOptionsSerialPorts.SelectedItem = "COM1"
                Assert.True(Ui.Form.SerialPort.IsOpen)
                Assert.Equal("Opened COM1", Ui.Status())
                Assert.Equal("COM1", Global.InCap.My.MySettings.Default.CommPort)
            End Sub)
    End Sub

    <Fact>
    Public Sub LeavingSubjectsSortsEachUnitOnceIntoGoodAndBad()
        ' Units 1 and 3 answer, and the four subjects name units 1, 2, 1 and 3, yet unit 1 appears
        ' only once among the good units and 2 alone is bad.
        UI.Run("1,3", Loads,
            Sub(Ui)
                Ui.AddSubject("Rat1", "A", 1)
                Ui.AddSubject("Rat2", "A", 2)
                Ui.AddSubject("Rat3", "B", 1)
                Ui.AddSubject("Rat4", "B", 3)

                Ui.ShowTab(Ui.Form.tabSetup)

                Assert.Equal({1, 3}, Ui.PrivateMember("GoodUnits"))
                Assert.Equal({2}, Ui.PrivateMember("BadUnits"))
                ' The status holds the version reply of unit 3.
                Assert.Equal("Unit 3 Version 1.00 on COM1", Ui.Status())
            End Sub)
    End Sub

    <Fact>
    Public Sub SetupSendsMethodAndBoxesToTheGoodUnits()
        UI.Run("1", {"10,20", "12,20", "14,20", "16,20"},
            Sub(Ui)
                Ui.AddSubject("Rat1", "A", 1)
                Ui.AddExperiment("Baseline")
                Ui.ShowTab(Ui.Form.tabSetup)

                ' Each time the unit starts by itself and measures with what it was last sent; its
                ' loads go round 10, 12, 14, 16 grams on the left.
                Ui.Form.numAverageDuration.Value = 2
                ' The test tabs out of the box, as a user does, before the unit is started with
                ' the new value.
                Ui.Leave(Ui.Form.numAverageDuration)
                ' Starts unit 1 directly, without Get Measurement.
                Unit.StartMeasurement(1)
                Assert.True(UI.WaitFor(Function() Ui.Form.dtData.Rows.Count = 1))
                ' 11 is the mean of the loads 10 and 12.
                Assert.Equal(11.0, Ui.Form.dtData.Rows(0)("Left"))

                Ui.Form.optMeasurementStable.Checked = True
                Unit.StartMeasurement(1)
                ' The same round of loads fails the stable check at its first threshold.
                Assert.True(UI.WaitFor(Function() Ui.Status().StartsWith("Unstable")))

                ' Raising the threshold to 6 lets these loads pass as stable.
                Ui.Form.numStableThreshold.Value = 6
                Ui.Leave(Ui.Form.numStableThreshold)
                Unit.StartMeasurement(1)
                Assert.True(UI.WaitFor(Function() Ui.Form.dtData.Rows.Count = 2))
                Assert.Equal(13.0, Ui.Form.dtData.Rows(1)("Left"))

                Ui.Form.numStableThreshold.Value = 2
                Ui.Leave(Ui.Form.numStableThreshold)
                Ui.Form.numStableTime.Value = 2
                Ui.Leave(Ui.Form.numStableTime)
                ' After a stable time of 2, the sample timeout cannot be set below 3.
                Assert.Equal(3D, Ui.Form.numSampleTimeout.Minimum)
                Unit.StartMeasurement(1)
                Assert.True(UI.WaitFor(Function() Ui.Form.dtData.Rows.Count = 3))
                Assert.Equal(11.0, Ui.Form.dtData.Rows(2)("Left"))

                Ui.Form.optMeasurementStreaming.Checked = True
                Unit.StartMeasurement(1)
                ' Streaming fills the raw table instead, with five samples per start.
                Assert.True(UI.WaitFor(Function() Ui.Form.dtRaw.Rows.Count = 5))
            End Sub)
    End Sub

    <Fact>
    Public Sub GetMeasurementAddsTrialsAndStatistics()
        UI.Run("1", Loads,
            Sub(Ui)
                Ui.AddSubject("Rat1", "A", 1)
                Ui.AddExperiment("Baseline")
                Ui.ShowTab(Ui.Form.tabExecute)

                Assert.True(Ui.Measure(Function() Ui.Form.dtData.Rows.Count = 1))
                Assert.True(Ui.Measure(Function() Ui.Form.dtData.Rows.Count = 2))

                Dim View As DataGridView = Ui.Form.dgvViewData
                Assert.Equal({"Rat1", "A", "Baseline", "2", "51.25", "45.75"},
                             {Ui.Cell(View, 1, Ui.Form.colViewSubjectName), Ui.Cell(View, 1, Ui.Form.colViewGroup),
                              Ui.Cell(View, 1, Ui.Form.colViewExperimentName), Ui.Cell(View, 1, Ui.Form.colViewTrial),
                              Ui.Cell(View, 1, Ui.Form.colViewLeft), Ui.Cell(View, 1, Ui.Form.colViewRight)})
                Assert.Equal("Measurement Received from Unit 1 - Left: 51.25, Right: 45.75", Ui.Status())

                Dim Stat As DataGridView = Ui.Form.dgvStat
                ' Over the trials 50.5 and 51.25, the left mean is 50.875, shown as 50.88, and the
                ' sample SD is sqrt(2 * 0.375^2 / 1), about 0.53; the right side gives 46.875 and
                ' about 1.59.
                Assert.Equal({"2", "50.88", "0.53", "46.88", "1.59"},
                             {Ui.Cell(Stat, 0, Ui.Form.colStatCount), Ui.Cell(Stat, 0, Ui.Form.colStatLeftAvg),
                              Ui.Cell(Stat, 0, Ui.Form.colStatLeftSD), Ui.Cell(Stat, 0, Ui.Form.colStatRightAvg),
                              Ui.Cell(Stat, 0, Ui.Form.colStatRightSD)})

                ' A subject without a unit chosen while the reading is under way.
                Ui.Form.dtSubjects.Rows.Add(Nothing, "Rat2", DBNull.Value, "", "B")
                ' The selection moves to Rat2, who has no unit, after the click, yet the trial
                ' still goes to Rat1, the subject selected when the reading began.
                Ui.Form.cmdGetMeasurement.PerformClick()
                Ui.Form.lstSubjects.SelectedIndex = 1
                Assert.True(UI.WaitFor(Function() Ui.Form.dtData.Rows.Count = 3))
                ' Gives time for a further row, if any, to arrive before the last check.
                UI.Pause(0.2)
                Assert.Equal("Rat1", Ui.Form.dtData.Rows(2).GetParentRow("SubjectsData")("Subject_Name"))
            End Sub)
    End Sub

    <Fact>
    Public Sub StableModeKeepsSteadyLoadsAndReportsUnsteadyOnes()
        ' The steady loads give one trial of 50.5 and 48.0, while the two alternating ones give
        ' the Unstable status and no row.
        For Each Steady As Boolean In {True, False}
            UI.Run("1", If(Steady, Loads, {"40,60", "60,40"}),
                Sub(Ui)
                    Ui.Form.optMeasurementStable.Checked = True
                    Ui.AddSubject("Rat1", "A", 1)
                    Ui.AddExperiment("Baseline")
                    Ui.ShowTab(Ui.Form.tabExecute)

                    ' Waits for either outcome, then pauses so the other one would have time to
                    ' show.
                    Ui.Measure(Function() Ui.Form.dtData.Rows.Count = 1 Or Ui.Status().StartsWith("Unstable"))
                    UI.Pause(0.3)

                    If Steady Then
                        Assert.Equal({50.5, 48.0}, {Ui.Form.dtData.Rows(0)("Left"), Ui.Form.dtData.Rows(0)("Right")})
                    Else
                        Assert.Equal("Unstable reading on COM1", Ui.Status())
                        Assert.Equal(0, Ui.Form.dtData.Rows.Count)
                    End If
                End Sub)
        Next
    End Sub

    <Fact>
    Public Sub SilentUnitFailsTheSetup()
        UI.Run("1", Loads,
            Sub(Ui)
                ' Only unit 1 answers on the line, so setting up unit 2 fails when Get Measurement
                ' is clicked.
                Ui.AddSubject("Rat2", "A", 2)
                Ui.AddExperiment("Baseline")
                Ui.ShowTab(Ui.Form.tabExecute)

                Ui.Form.cmdGetMeasurement.PerformClick()

                Assert.Equal("Failed to setup Incap Unit 2 on COM1", Ui.Status())
            End Sub)
    End Sub

    <Fact>
    Public Sub StreamingNumbersSamplesOnFromTheHighest()
        UI.Run("1", Loads,
            Sub(Ui)
                Ui.Form.optMeasurementStreaming.Checked = True
                Ui.AddSubject("Rat1", "A", 1)
                Ui.AddExperiment("Baseline")
                Ui.ShowTab(Ui.Form.tabExecute)

                ' Each measurement streams five samples, and the second one numbers its samples 6
                ' to 10, going on from the highest.
                Assert.True(Ui.Measure(Function() Ui.Form.dtRaw.Rows.Count = 5))
                Assert.True(Ui.Measure(Function() Ui.Form.dtRaw.Rows.Count = 10))

                Assert.Equal(Enumerable.Range(1, 10).Select(Function(Sample) CStr(Sample)),
                             Ui.Form.dgvViewRaw.Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells(Ui.Form.colRawSample.Index).Value)))
                ' The fifth sample carries the fifth load, 62.
                Assert.Equal("62.00", Ui.Cell(Ui.Form.dgvViewRaw, 4, Ui.Form.colRawLeft))

                ' The serial line hands over a streamed line in two pieces, each read on its own.
                Dim Send As Action(Of String) = Sub(Text) Ui.Form.SerialPort.GetType().GetMethod("Receive", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ui.Form.SerialPort, {Text})
                ' Send hands text to the port's private Receive by reflection, as if it came in on
                ' the line. The second line is cut inside 47.50 and completed by the next piece,
                ' so three lines make 13 rows, and row 11 holds the joined line.
                Send("50.00,48.00" & vbCrLf & "51.00,4")
                UI.Pause(0.2)
                Send("7.50" & vbCrLf & "52.00,47.00" & vbCrLf)
                Assert.True(UI.WaitFor(Function() Ui.Form.dtRaw.Rows.Count = 13))
                Assert.Equal({"51.00", "47.50"}, {Ui.Cell(Ui.Form.dgvViewRaw, 11, Ui.Form.colRawLeft), Ui.Cell(Ui.Form.dgvViewRaw, 11, Ui.Form.colRawRight)})
            End Sub)
    End Sub

End Class
