''' <summary>
''' The program as its Main starts it: My.Application.Run, on the tests' form thread.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Runs the program with Args and hands its window to Check once it shows; then closes it.
    ''' </summary>
    Friend Shared Sub RunProgram(ByVal Args() As String, ByVal Check As Action(Of MainForm))
        ' Set on the form thread and read only after OnFormThread has waited for that thread's
        ' work to end.
        Dim Checked As Boolean = False

        UI.OnFormThread(
            Sub()
                Dim Failure As Exception = Nothing
                ' Application.Run blocks until the program ends, so a timer on the same thread
                ' polls for the window every 200 ms.
                Dim Timer As New System.Windows.Forms.Timer With {.Interval = 200}
                AddHandler Timer.Tick,
                    Sub()
                        Dim Form As MainForm = Global.InCap.My.MyProject.Forms.MainForm
                        If Not Form.Visible Then Return
                        ' Stopped first, so that a later tick cannot run Check again while Check
                        ' is pumping messages.
                        Timer.Stop()
                        Try
                            Check(Form)
                            Checked = True
                        Catch Ex As Exception
                            ' Kept and thrown after Application.Run returns, instead of escaping
                            ' from the Tick handler into the message loop.
                            Failure = Ex
                        End Try
                        If Not Form.IsDisposed Then Form.Close()
                    End Sub
                Timer.Start()
                Global.InCap.My.MyProject.Application.Run(Args)
                Timer.Dispose()
                If Failure IsNot Nothing Then Throw Failure
            End Sub)
        ' Checked stays False when the program ended before its window ever became visible.
        Assert.True(Checked, "the window never showed")
    End Sub

    <Fact>
    Public Sub ProgramOpensItsWindowWithTitleGridsAndTabs()
        RunProgram(New String() {},
            Sub(Form)
                Assert.Matches("^InCap v\d+\.\d+\.\d+$", Form.Text)
                Assert.Equal({"Subjects / Experiments", "Setup", "Execute", "Statistics"},
                             Form.tabsMain.TabPages.Cast(Of TabPage).Select(Function(Page) Page.Text).ToArray())
                Assert.True(Form.dgvSubjects.Visible And Form.dgvExperiments.Visible)
                Assert.True(Form.SerialPort.IsOpen)
            End Sub)
    End Sub

End Class
