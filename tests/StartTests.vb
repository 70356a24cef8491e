Imports System.Threading

''' <summary>
''' The program as its Main starts it: My.Application.Run, on a thread of its own.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Runs the program with Args and hands its window to Check once it shows; then closes it.
    ''' </summary>
    Friend Shared Sub RunProgram(ByVal Args() As String, ByVal Check As Action(Of MainForm))
        Dim Failure As Exception = Nothing
        Dim Checked As Boolean = False
        Dim Thread As New Thread(
            Sub()
                Dim Timer As New System.Windows.Forms.Timer With {.Interval = 200}
                AddHandler Timer.Tick,
                    Sub()
                        Dim Form As MainForm = Global.InCap.My.MyProject.Forms.MainForm
                        If Not Form.Visible Then Return
                        Timer.Stop()
                        Try
                            Check(Form)
                            Checked = True
                        Catch Ex As Exception
                            Failure = Ex
                        End Try
                        Form.Close()
                    End Sub
                Timer.Start()
                Global.InCap.My.MyProject.Application.Run(Args)
            End Sub)

        Thread.SetApartmentState(ApartmentState.STA)
        Thread.Start()
        Assert.True(Thread.Join(60000), "the program did not end after its window closed")
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString(), Failure)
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
