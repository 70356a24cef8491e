''' <summary>
''' Subjects, experiments, data files, exports and help.
''' </summary>
Public Class DataTests

    ''' <summary>
    ''' Flattens each subject row into "name|group|unit|notes" so a whole table can be checked with
    ''' one Assert.Equal. A DBNull field joins as an empty string, so a subject without notes ends
    ''' in "|", as in "Rat2|B|4|".
    ''' </summary>
    Private Shared Function Subjects(ByVal Ui As UI) As String()
        Return Ui.Form.dtSubjects.Rows.Cast(Of DataRow).Select(Function(Row) String.Join("|", Row("Subject_Name"), Row("Group"), Row("Unit_ID"), Row("Notes"))).ToArray()
    End Function

    ''' <summary>
    ''' GetItemText gives the text the list box displays, which honours its DisplayMember rather
    ''' than each item's ToString. That lets the tests compare the subject and experiment pickers
    ''' with the names typed in the grids.
    ''' </summary>
    Private Shared Function Listed(ByVal List As ListBox) As String()
        Return List.Items.Cast(Of Object).Select(Function(Item) List.GetItemText(Item)).ToArray()
    End Function

    <Fact>
    Public Sub TypedSubjectsAndExperimentsAreTheOnlyNewRows()
        UI.Run("1", UnitTests.Loads,
            Sub(Ui)
                Dim Grid As DataGridView = Ui.Form.dgvSubjects

                ' The new-row line is clicked three times, and the last click has nothing typed
                ' after it. Together with the clicks back on row 0, this must not leave an empty
                ' row behind; the two-subject and one-experiment assertions below check that.
                Ui.Click(Grid, Grid.NewRowIndex, 0)
                Ui.Type(Grid, "Rat1", Keys.Tab)
                Ui.Type(Grid, "A", Keys.Tab)
                Ui.Type(Grid, "3", Keys.Tab)
                Ui.Type(Grid, "left", Keys.Enter)
                Ui.Click(Grid, Grid.NewRowIndex, 0)
                Ui.Type(Grid, "Rat2", Keys.Tab)
                Ui.Type(Grid, "B", Keys.Tab)
                ' Rat2 gets no notes, so its Notes field stays empty and flattens to a trailing
                ' "|".
                Ui.Type(Grid, "4", Keys.Enter)
                Ui.Click(Grid, Grid.NewRowIndex, 0)
                Ui.Click(Grid, 0, 0)
                Grid = Ui.Form.dgvExperiments
                Ui.Click(Grid, Grid.NewRowIndex, 0)
                Ui.Type(Grid, "Exp1", Keys.Enter)
                Ui.Click(Grid, 0, 0)
                UI.Pause(0.3)

                Assert.Equal({"Rat1|A|3|left", "Rat2|B|4|"}, Subjects(Ui))
                Assert.Equal({"Exp1"}, Ui.Form.dtExperiments.Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("Experiment_Name"))))
                ' The lists must follow the tables at once, holding exactly the typed names in
                ' typing order.
                Assert.Equal({"Rat1", "Rat2"}, Listed(Ui.Form.lstSubjects))
                Assert.Equal({"Exp1"}, Listed(Ui.Form.lstExperiments))
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveRightAfterTypingHoldsOnlyTheTypedRow()
        UI.Run("1", UnitTests.Loads,
            Sub(Ui)
                Dim DataFile As String = Path.GetTempFileName()
                Dim Grid As DataGridView = Ui.Form.dgvExperiments
                Dim Saved As New DataSet

                Ui.Click(Grid, Grid.NewRowIndex, 0)
                ' Tab only moves to the Notes cell, so the experiment row is still being edited
                ' when SaveFile is called.
                Ui.Type(Grid, "Baseline", Keys.Tab)
                Ui.Type(Grid, "day one", Keys.Tab)
                Assert.True(Ui.PrivateMember("SaveFile", DataFile))

                Saved.ReadXml(DataFile)
                ' Reading the saved XML back must give exactly "Baseline|day one". The pending
                ' edit therefore reaches the file, and no empty new row is written with it.
                Assert.Equal({"Baseline|day one"}, Saved.Tables("Experiments").Rows.Cast(Of DataRow).Select(Function(Row) Row("Experiment_Name") & "|" & Row("Notes")))
                Assert.Equal({"Baseline"}, Listed(Ui.Form.lstExperiments))
                File.Delete(DataFile)
            End Sub)
    End Sub

    <Fact>
    Public Sub RefusedUnitIdIsShownOnceAndItsCellStaysOpen()
        UI.Run("1", UnitTests.Loads,
            Sub(Ui)
                Dim Grid As DataGridView = Ui.Form.dgvSubjects
                ' Adds one subject whose Unit ID is first given a refused value. It expects
                ' exactly one more message than before, the Unit ID cell still in edit mode with
                ' the refused text kept, and then types the valid value to move on.
                Dim Refuse =
                    Sub(Name As String, Refused As String, Valid As String)
                        Dim Messages As Integer = Ui.Shown.Count
                        Ui.Click(Grid, Grid.NewRowIndex, 0)
                        Ui.Type(Grid, Name, Keys.Tab)
                        Ui.Type(Grid, "A", Keys.Tab)
                        Ui.Type(Grid, Refused, Keys.Tab)
                        Ui.Reactivate()
                        Assert.Equal(Messages + 1, Ui.Shown.Count)
                        Assert.True(Grid.IsCurrentCellInEditMode)
                        ' The two values are compared as one Object array, so a wrong column and a
                        ' lost text both fail the same assertion.
                        Assert.Equal({Ui.Form.colSubjectUnitID.Index, Refused}, {Grid.CurrentCell.ColumnIndex, Grid.EditingControl.Text})
                        Ui.Type(Grid, Valid, Keys.Tab)
                    End Sub

                ' "300" lies outside 0 to 255 and "abc" is not a number. The follow-ups 3 and 4
                ' are what must end up in the table, both with group "A" as Refuse types it.
                Refuse("Rat1", "300", "3")
                Refuse("Rat2", "abc", "4")
                Ui.Click(Grid, 0, 0)

                Assert.Equal({"Rat1|A|3|", "Rat2|A|4|"}, Subjects(Ui))
                ' Mono parses the typed value before CellValidating, so "abc" is refused by the
                ' program's DataError handler with the parse message.
                Assert.Equal("Unit ID must be a number between 0 and 255", Ui.Shown(0))
                ' The second message is matched only on containing the typed text, because its
                ' wording comes from the parse failure rather than the program's own range
                ' message.
                Assert.Contains("abc", Ui.Shown(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub ExportedSubjectListImportsBackTheSameSubjects()
        UI.Run("3", UnitTests.Loads,
            Sub(Ui)
                Dim List As String = Path.GetTempFileName()
                ' The later lines carry fewer tab-separated fields. Rat3 has no notes and Rat4
                ' only a name, so the expected rows show a missing group as empty and a missing
                ' Unit ID as 1.
                Dim Imported As String() = {"Rat1|A|3|left hind", "Rat2|B|5|right", "Rat3|C|1|", "Rat4||1|"}
                File.WriteAllLines(List, {"Rat1" & vbTab & "A" & vbTab & "3" & vbTab & "left hind", "Rat2" & vbTab & "B" & vbTab & "5" & vbTab & "right", "Rat3" & vbTab & "C", "Rat4"})
                ' "Old" does not appear in Imported, so an import replaces the subjects already
                ' there.
                Ui.AddSubject("Old", "X", 1)
                Ui.AddExperiment("Baseline")

                Ui.PrivateMember("ImportSubjectList", List)
                Assert.Equal(Imported, Subjects(Ui))
                ' Export, clearing the table and importing again must give the same four rows, so
                ' the exported file keeps every field the import reads.
                Ui.PrivateMember("ExportSubjectList", List)
                Ui.Form.dtSubjects.Clear()
                Ui.PrivateMember("ImportSubjectList", List)

                Assert.Equal(Imported, Subjects(Ui))
                Ui.ShowTab(Ui.Form.tabExecute)
                Assert.True(Ui.Measure(Function() Ui.Form.dtData.Rows.Count = 1))
                Assert.Equal("Rat1", Ui.Form.dtData.Rows(0).GetParentRow("SubjectsData")("Subject_Name"))

                ' Subjects that hold a measurement are not replaced.
                Ui.PrivateMember("ImportSubjectList", List)
                ' With a measurement on Rat1, a third import shows exactly one message. The
                ' subjects and the single data row are left as they were.
                Assert.Single(Ui.Shown)
                Assert.Equal(Imported, Subjects(Ui))
                Assert.Equal(1, Ui.Form.dtData.Rows.Count)
                File.Delete(List)
            End Sub)
    End Sub

    <Fact>
    Public Sub DataFileSavesOpensAndKeepsNewMeasurements()
        UI.Run("1", UnitTests.Loads,
            Sub(Ui)
                Dim DataFile As String = Path.GetTempFileName()
                Dim BadFile As String = Path.GetTempFileName()
                ' The bad file's text is not XML; it is used at the end to check that OpenFile
                ' reports the failure and the form stays up.
                File.WriteAllText(BadFile, "not a data file")
                Ui.AddSubject("Rat1", "A", 1)
                Ui.AddSubject("Rat2", "B", 1)
                Ui.AddExperiment("Baseline")
                Ui.AddExperiment("Second")
                Ui.ShowTab(Ui.Form.tabExecute)
                Assert.True(Ui.Measure(Function() Ui.Form.dtData.Rows.Count = 1))
                Ui.Form.optMeasurementStreaming.Checked = True
                Assert.True(Ui.Measure(Function() Ui.Form.dtRaw.Rows.Count = 5))
                ' Switching back to Averaging makes the measurement taken after reopening add a
                ' row to dtData instead of to dtRaw.
                Ui.Form.optMeasurementAveraging.Checked = True

                Assert.True(Ui.PrivateMember("SaveFile", DataFile))
                Ui.Form.mnuFileNew.PerformClick()
                ' File > New must empty all five tables and grids, so their counts are checked
                ' together as one sum of 0. The title then loses its " - file" part.
                Assert.Equal(0, Ui.Form.dtSubjects.Rows.Count + Ui.Form.dtData.Rows.Count + Ui.Form.dtRaw.Rows.Count + Ui.Form.dgvViewData.Rows.Count + Ui.Form.dgvStat.Rows.Count)
                Assert.DoesNotContain(" - ", Ui.Form.Text)

                Ui.Form.OpenFile(DataFile)
                Assert.EndsWith(" - " & DataFile, Ui.Form.Text)
                Assert.Equal({"Rat1|A|1|", "Rat2|B|1|"}, Subjects(Ui))
                ' The grid has three rows: the two subjects plus its new-row line.
                Assert.Equal(3, Ui.Form.dgvSubjects.Rows.Count)
                Assert.Equal({"Rat1", "50.50"}, {Ui.Cell(Ui.Form.dgvViewData, 0, Ui.Form.colViewSubjectName), Ui.Cell(Ui.Form.dgvViewData, 0, Ui.Form.colViewLeft)})
                Assert.Equal(5, Ui.Form.dgvViewRaw.Rows.Count)
                ' A count of "1" shows the statistics are rebuilt from the opened data, not
                ' carried over from before New.
                Assert.Equal("1", Ui.Cell(Ui.Form.dgvStat, 0, Ui.Form.colStatCount))

                ' After reopening, a new measurement for Rat1 on Baseline gets Trial 2, so trial
                ' numbering continues from the opened data. The file on disk then holds 2 data
                ' rows, so the new row is written back to the opened file.
                Assert.True(Ui.Measure(Function() Ui.Form.dtData.Rows.Count = 2))
                Dim Added As DataRow = Ui.Form.dtData.Rows(1)
                Assert.Equal({"Rat1", "Baseline", "2"}, {CStr(Added.GetParentRow("SubjectsData")("Subject_Name")), CStr(Added.GetParentRow("ExperimentsData")("Experiment_Name")), CStr(Added("Trial"))})
                Dim Saved As New DataSet
                Saved.ReadXml(DataFile)
                Assert.Equal(2, Saved.Tables("Data").Rows.Count)

                Ui.Form.OpenFile(BadFile)
                Assert.StartsWith("Could not open data file:", Ui.Shown.Last())
                Assert.True(Ui.Form.Visible)
                File.Delete(DataFile)
                File.Delete(BadFile)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesTheGridWithTheChosenDelimiter()
        UI.Run("1", UnitTests.Loads,
            Sub(Ui)
                Dim Export As String = Path.GetTempFileName()
                Ui.AddSubject("Rat1", "A", 1)
                Ui.AddExperiment("Baseline")
                Ui.ShowTab(Ui.Form.tabExecute)
                Assert.True(Ui.Measure(Function() Ui.Form.dtData.Rows.Count = 1))

                Ui.PrivateMember("ExportGrid", Ui.Form.dgvStat, Export, ";")

                ' Every cell, the last one too, is followed by the delimiter, hence the trailing
                ' ";". Each StdDev shows 0.00 because StdDev returns 0 for fewer than two trials.
                Assert.Equal({"Subject Name;Group;Experiment Name;Count;Left Avg (g);Left StdDev (g);Right Avg (g);Right StdDev (g);",
                              "Rat1;A;Baseline;1;50.50;0.00;48.00;0.00;"}, File.ReadAllLines(Export))
                File.Delete(Export)
            End Sub)
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpFileAndTheAboutDialog()
        UI.Run("1", UnitTests.Loads,
            Sub(Ui)
                ' An xdg-open first on the PATH notes the file it is given.
                Dim Opener As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
                Dim HelpFile As String = Path.Combine(Global.InCap.My.MyProject.Application.Info.DirectoryPath, "InCap.hlp")
                Dim PathBefore As String = Environment.GetEnvironmentVariable("PATH")
                Directory.CreateDirectory(Opener)
                File.WriteAllText(Path.Combine(Opener, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & Opener & "/opened""" & vbLf)
                Process.Start("chmod", "+x " & Path.Combine(Opener, "xdg-open")).WaitForExit()
                ' The script's directory goes ahead of the rest of PATH, so it is the xdg-open
                ' found first. The Finally puts PATH back even when the wait fails, so later tests
                ' see the original.
                Environment.SetEnvironmentVariable("PATH", Opener & ":" & PathBefore)
                Try
                    Ui.Form.mnuHelpContents.PerformClick()
                    Assert.True(UI.WaitFor(Function() File.Exists(Path.Combine(Opener, "opened"))))
                Finally
                    Environment.SetEnvironmentVariable("PATH", PathBefore)
                End Try
                UI.Pause(0.2)
                ' echo ends its line with a newline, so the noted text is trimmed before it is
                ' compared with the full path of InCap.hlp.
                Assert.Equal(HelpFile, File.ReadAllText(Path.Combine(Opener, "opened")).Trim())
                Assert.True(File.Exists(HelpFile))
                Directory.Delete(Opener, True)

                Ui.Form.mnuHelpAbout.PerformClick()
                Assert.Equal({"About InCap"}, Ui.Shown)
                ' The product label must read "InCap v" followed by a three-part version, whatever
                ' its numbers are.
                Assert.Matches("^InCap v\d+\.\d+\.\d+$", Global.InCap.My.MyProject.Forms.AboutForm.lblProduct.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub FileOnTheCommandLineOpensAndASecondLaunchHandsItsFileOver()
        Dim First As String = Path.GetTempFileName()
        Dim Second As String = Path.GetTempFileName()
        ' Each file holds one subject on unit 1, and the two differ only in the name, Rat1 or
        ' Rat9. The subject name therefore tells which file the form has loaded.
        File.WriteAllText(First, "<MainData><Subjects><Subject_ID>1</Subject_ID><Subject_Name>Rat1</Subject_Name><Unit_ID>1</Unit_ID></Subjects></MainData>")
        File.WriteAllText(Second, "<MainData><Subjects><Subject_ID>1</Subject_ID><Subject_Name>Rat9</Subject_Name><Unit_ID>1</Unit_ID></Subjects></MainData>")

        StartTests.RunProgram({First},
            Sub(Form)
                Assert.EndsWith(" - " & First, Form.Text)
                Assert.Equal("Rat1", Form.dtSubjects.Rows(0)("Subject_Name"))

                ' The second launch runs the same assembly under mono with the second file. The
                ' wait needs both that process to have exited and the running form's title to end
                ' with the second path. Rat9 then shows that the first instance opened the file
                ' handed over.
                Dim Launch As Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(MainForm).Assembly.Location & """ """ & Second & """") With {.UseShellExecute = False})
                Assert.True(UI.WaitFor(Function() Launch.HasExited And Form.Text.EndsWith(Second), 30))
                Assert.Equal("Rat9", Form.dtSubjects.Rows(0)("Subject_Name"))

                Form.mnuFileExit.PerformClick()
            End Sub)
        File.Delete(First)
        File.Delete(Second)
    End Sub

End Class
