''' <summary>
''' Experiment runs: Start and Stop Experiment in Fixed Interactive and Fully Automatic mode.
''' </summary>
Public Class RunTests

    ''' <summary>
    ''' Both subjects share unit 1, so each run below asks for Rat1 and then Rat2 in that one unit,
    ''' in the order the rows were added.
    ''' </summary>
    Private Shared Sub TwoSubjects(ByVal Ui As UI)
        Ui.AddSubject("Rat1", "A", 1)
        Ui.AddSubject("Rat2", "B", 1)
        Ui.AddExperiment("Baseline")
    End Sub

    ''' <summary>
    ''' Names each data row by its subject, found through the SubjectsData relation, and by its
    ''' trial number, such as "Rat1 2", in the table's row order.
    ''' </summary>
    Private Shared Function Trials(ByVal Ui As UI) As String()
        Return Ui.Form.dtData.Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row.GetParentRow("SubjectsData")("Subject_Name") & " " & Row("Trial"))).ToArray()
    End Function

    ''' <summary>
    ''' One subject and one experiment, in a Fully Automatic run that measures in Stable mode.
    ''' </summary>
    Private Shared Sub StableAutomaticRun(ByVal Ui As UI, ByVal Immediate As Boolean)
        Ui.AddSubject("Rat1", "A", 1)
        Ui.AddExperiment("Baseline")
        Ui.ShowTab(Ui.Form.tabSetup)
        Ui.Form.optMeasurementStable.Checked = True
        Ui.Form.numSampleTimeout.Value = 5
        Ui.Form.optModeAuto.Checked = True
        ' An interval of one second is what makes the countdown label read "1 Seconds", which the
        ' retry tests watch for.
        Ui.Form.numInterTrialInterval.Value = 1
        ' Decides whether an unstable reading is retried at once or only after the interval's
        ' countdown.
        Ui.Form.chkImmediateRetry.Checked = Immediate
        Ui.ShowTab(Ui.Form.tabExecute)
    End Sub

    ''' <summary>
    ''' Once any run ends, Start, the File menu and the serial-port menu must be usable again, Stop
    ''' must be disabled and the status must read Idle.
    ''' </summary>
    Private Shared Sub AssertControlsBack(ByVal Ui As UI)
        Assert.True(Ui.Form.cmdStart.Enabled And Ui.Form.mnuFile.Enabled And Ui.Form.mnuOptionsSerialPort.Enabled)
        Assert.False(Ui.Form.cmdStop.Enabled)
        Assert.Equal("Idle", Ui.Form.lblExperimentStatus1.Text)
    End Sub

    <Fact>
    Public Sub FixedInteractiveAsksForEachSubjectAndCountsItsTrials()
        UI.Run("1", UnitTests.Loads,
            Sub(Ui)
                TwoSubjects(Ui)
                Ui.ShowTab(Ui.Form.tabSetup)
                Ui.Form.optModeInteractive.Checked = True
                Ui.Form.numInteractiveTrials.Value = 2
                Ui.ShowTab(Ui.Form.tabExecute)

                ' Start alone brings in the first trial, and the label then counts Rat1's second
                ' of two.
                Ui.Form.cmdStart.PerformClick()
                Assert.True(UI.WaitFor(Function() Ui.Form.dtData.Rows.Count = 1))
                Assert.Equal("Trial 2 / 2", Ui.Form.lblExperimentStatus2.Text)
                ' Each Measure clicks Get Measurement once. The waits fix the order: Rat1's second
                ' trial, then the prompt for Rat2, then Rat2's trials, then the Finished box.
                Assert.True(Ui.Measure(Function() Ui.Shown.Count = 2))
                Assert.True(Ui.Measure(Function() Ui.Form.dtData.Rows.Count = 3))
                Assert.True(Ui.Measure(Function() Ui.Shown.Count = 3))

                Assert.Equal({"Rat1 1", "Rat1 2", "Rat2 1", "Rat2 2"}, Trials(Ui))
                Assert.Equal({"Place subject 'Rat1' in Unit 1", "Place subject 'Rat2' in Unit 1", "Experiment Finished"}, Ui.Shown)
                AssertControlsBack(Ui)
                ' The subject list is usable again once an interactive run ends.
                Assert.True(Ui.Form.lstSubjects.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub FullyAutomaticCountsDownBetweenTrialsAndRunsOnByItself()
        UI.Run("1", UnitTests.Loads,
            Sub(Ui)
                Dim Countdown As Boolean = False
                TwoSubjects(Ui)
                Ui.ShowTab(Ui.Form.tabSetup)
                Ui.Form.optModeAuto.Checked = True
                Ui.Form.numAutoTrials.Value = 2
                Ui.Form.numInterTrialInterval.Value = 1
                Ui.ShowTab(Ui.Form.tabExecute)

                Ui.Form.cmdStart.PerformClick()
                ' Twenty seconds leaves room for the countdowns between trials, and the label is
                ' checked on every poll, with the result latched in Countdown, because the label
                ' moves on as the run goes.
                Assert.True(UI.WaitFor(Function()
                                           Countdown = Countdown Or Ui.Form.lblExperimentStatus3.Text = "1 Seconds"
                                           Return Ui.Shown.Contains("Experiment Finished")
                                       End Function, 20))

                Assert.True(Countdown)
                Assert.Equal({"Rat1 1", "Rat1 2", "Rat2 1", "Rat2 2"}, Trials(Ui))
                Assert.Equal({"Place subject 'Rat1' in Unit 1", "Place subject 'Rat2' in Unit 1", "Experiment Finished"}, Ui.Shown)
                AssertControlsBack(Ui)
                ' The trials follow one another here without any Get Measurement click, and the
                ' measurement group is enabled again at the end.
                Assert.True(Ui.Form.grpTakeMeasurement.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub UnstableReadingRetriesAtOnceOrAfterTheInterval()
        ' The alternating loads make the first readings unstable, and the later 50,50 lines give a
        ' steady reading, so the single trial records 50 on the left.
        Dim Loads As String() = {"40,60", "60,40", "40,60", "60,40", "40,60", "50,50", "50,50", "50,50", "50,50"}

        For Each Immediate As Boolean In {True, False}
            UI.Run("1", Loads,
                Sub(Ui)
                    Dim Countdown As Boolean = False
                    StableAutomaticRun(Ui, Immediate)
                    Ui.Form.numAutoTrials.Value = 1

                    Ui.Form.cmdStart.PerformClick()
                    Assert.True(UI.WaitFor(Function()
                                               Countdown = Countdown Or Ui.Form.lblExperimentStatus3.Text = "1 Seconds"
                                               Return Ui.Shown.Contains("Experiment Finished")
                                           End Function, 20))

                    ' The countdown appears only when the retry waits for the interval; with an
                    ' immediate retry the label never reads "1 Seconds".
                    Assert.Equal(Not Immediate, Countdown)
                    Assert.Equal({"Rat1 1"}, Trials(Ui))
                    Assert.Equal(50.0, Ui.Form.dtData.Rows(0)("Left"))
                End Sub)
        Next
    End Sub

    <Fact>
    Public Sub StopDuringAnUnstableReadingStartsNoNewMeasurement()
        For Each Immediate As Boolean In {True, False}
            ' With only two alternating loads, which the unit goes round, every reading in Stable
            ' mode is unstable.
            UI.Run("1", {"40,60", "60,40"},
                Sub(Ui)
                    StableAutomaticRun(Ui, Immediate)

                    Ui.Form.cmdStart.PerformClick()
                    Ui.Form.cmdStop.PerformClick()

                    ' For two seconds nothing takes the status out of Idle, so after Stop neither
                    ' kind of retry starts a new measurement.
                    Assert.False(UI.WaitFor(Function() Ui.Form.lblExperimentStatus1.Text <> "Idle", 2))
                    AssertControlsBack(Ui)
                    Ui.ShowTab(Ui.Form.tabSetup)
                    Assert.Same(Ui.Form.tabSetup, Ui.Form.tabsMain.SelectedTab)
                End Sub)
        Next
    End Sub

    <Fact>
    Public Sub StopEndsARunThatKeepsTheExecuteTab()
        UI.Run("1", UnitTests.Loads,
            Sub(Ui)
                TwoSubjects(Ui)
                Ui.ShowTab(Ui.Form.tabSetup)
                Ui.Form.optModeAuto.Checked = True
                Ui.Form.numInterTrialInterval.Value = 1
                Ui.ShowTab(Ui.Form.tabExecute)
                Ui.Form.cmdStart.PerformClick()
                ' The run is under way once its first trial is in.
                Assert.True(UI.WaitFor(Function() Ui.Form.dtData.Rows.Count = 1))

                Ui.ShowTab(Ui.Form.tabSetup)
                ' While a run lasts, choosing another tab leaves Execute selected.
                Assert.Same(Ui.Form.tabExecute, Ui.Form.tabsMain.SelectedTab)

                Ui.Form.cmdStop.PerformClick()
                Assert.Equal("Experiment Stopped", Ui.Shown.Last())
                AssertControlsBack(Ui)
                ' With the interval timer off, the two-second pause brings no further trial, even
                ' though the interval is one second.
                Assert.False(Ui.Form.timerInterval.Enabled)
                UI.Pause(2)
                Assert.Equal(1, Ui.Form.dtData.Rows.Count)
                Ui.ShowTab(Ui.Form.tabSetup)
                Assert.Same(Ui.Form.tabSetup, Ui.Form.tabsMain.SelectedTab)
            End Sub)
    End Sub

    <Fact>
    Public Sub RunStopsAtASubjectWithoutUnit()
        UI.Run("1", UnitTests.Loads,
            Sub(Ui)
                Ui.AddSubject("Rat1", "A", 1)
                ' Uses the same column order as UI.AddSubject, with DBNull in place of the unit.
                Ui.Form.dtSubjects.Rows.Add(Nothing, "Rat2", DBNull.Value, "", "B")
                Ui.AddExperiment("Baseline")
                Ui.ShowTab(Ui.Form.tabSetup)
                Ui.Form.optModeAuto.Checked = True
                Ui.Form.numAutoTrials.Value = 1
                Ui.ShowTab(Ui.Form.tabExecute)

                Ui.Form.cmdStart.PerformClick()
                ' Rat1's trial is taken, and the run stops on reaching Rat2 without asking for
                ' Rat2 to be placed.
                Assert.True(UI.WaitFor(Function() Ui.Shown.Contains("Experiment Stopped")))

                Assert.Equal({"Place subject 'Rat1' in Unit 1", "Experiment Stopped"}, Ui.Shown)
                Assert.Equal({"Rat1 1"}, Trials(Ui))
                AssertControlsBack(Ui)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartWithoutSubjectExperimentOrUnitDoesNothing()
        ' Start is tried three times: with no subject, with a subject that has no unit, and with
        ' that subject plus an experiment. None of them shows a box, and intState reads 10
        ' afterwards.
        UI.Run("1", UnitTests.Loads,
            Sub(Ui)
                Ui.ShowTab(Ui.Form.tabSetup)
                Ui.Form.optModeInteractive.Checked = True
                Ui.ShowTab(Ui.Form.tabExecute)

                Ui.Form.cmdStart.PerformClick()
                Ui.Form.dtSubjects.Rows.Add(Nothing, "Rat1", DBNull.Value, "", "A")
                Ui.Form.cmdStart.PerformClick()
                Ui.AddExperiment("Baseline")
                Ui.Form.cmdStart.PerformClick()
                ' Gives the form time to show any box that a click might have started.
                UI.Pause(0.3)

                Assert.Empty(Ui.Shown)
                Assert.Equal(10, Ui.PrivateMember("intState"))
                AssertControlsBack(Ui)
            End Sub)
    End Sub

End Class
