Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test the way the program runs its window: on a thread of its own, where My.Forms makes
''' the MainForm that the handlers and Unit use, with the stand-in units of stubs/SerialPort.vb on
''' the serial line. Message boxes and dialogs are answered with their first button, and their
''' texts are kept in Shown.
''' </summary>
Friend Class UI
    Public Form As MainForm
    Public ReadOnly Shown As New List(Of String)
    Private WithEvents Answer As New System.Windows.Forms.Timer With {.Interval = 50}

    Private Shared ReadOnly Work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private Shared ReadOnly Worker As Thread = StartWorker()

    Private Shared Function StartWorker() As Thread
        Dim Worker As New Thread(
            Sub()
                For Each Steps As Action In Work.GetConsumingEnumerable()
                    Steps()
                Next
            End Sub)
        Worker.IsBackground = True
        Worker.SetApartmentState(ApartmentState.STA)
        Worker.Start()
        Return Worker
    End Function

    ''' <summary>
    ''' Runs Steps on the one thread that holds the program's windows in every test, as the
    ''' program has one: Mono ties its Windows Forms synchronization context to the first of them.
    ''' </summary>
    Public Shared Sub OnFormThread(ByVal Steps As Action)
        Dim Failure As Exception = Nothing
        Dim Done As New ManualResetEventSlim

        Work.Add(
            Sub()
                Try
                    Steps()
                Catch Ex As Exception
                    Failure = Ex
                Finally
                    Done.Set()
                End Try
            End Sub)
        Assert.True(Worker.IsAlive And Done.Wait(TimeSpan.FromMinutes(2)), "the form's thread did not finish")
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString(), Failure)
    End Sub

    ''' <summary>
    ''' Units are the addresses of the units present; Loads the lines of their loads file.
    ''' </summary>
    Public Shared Sub Run(ByVal Units As String, ByVal Loads As String(), ByVal Test As Action(Of UI))
        Dim LoadFile As String = Path.GetTempFileName()

        File.WriteAllLines(LoadFile, Loads)
        Environment.SetEnvironmentVariable("INCAP_UNITS", Units)
        Environment.SetEnvironmentVariable("INCAP_LOADS", LoadFile)
        Try
            OnFormThread(
                Sub()
                    Dim Ui As New UI
                    Try
                        Ui.Form = Global.InCap.My.MyProject.Forms.MainForm
                        Ui.Form.Show()
                        Ui.Answer.Start()
                        Test(Ui)
                    Finally
                        Ui.Answer.Dispose()
                        Ui.Form.Dispose()
                    End Try
                End Sub)
        Finally
            File.Delete(LoadFile)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the form run until Done holds or Seconds pass; returns whether Done held.
    ''' </summary>
    Public Shared Function WaitFor(ByVal Done As Func(Of Boolean), Optional ByVal Seconds As Double = 10) As Boolean
        Dim Until As Date = Now.AddSeconds(Seconds)

        Do Until Done()
            If Now > Until Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    Public Shared Sub Pause(ByVal Seconds As Double)
        WaitFor(Function() False, Seconds)
    End Sub

    Public Sub AddSubject(ByVal Name As String, ByVal Group As String, ByVal Unit As Integer, Optional ByVal Notes As String = "")
        Form.dtSubjects.Rows.Add(Nothing, Name, Unit, Notes, Group)
    End Sub

    Public Sub AddExperiment(ByVal Name As String)
        Form.dtExperiments.Rows.Add(Nothing, Name)
    End Sub

    ''' <summary>
    ''' Leaves the Subjects tab for Tab, which checks the units, as a user's click does.
    ''' </summary>
    Public Sub ShowTab(ByVal Tab As TabPage)
        Form.tabsMain.SelectedTab = Tab
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Enters Box and tabs out of it, as the user does after typing a value.
    ''' </summary>
    Public Sub Leave(ByVal Box As Control)
        Box.Focus()
        Form.SelectNextControl(Box, True, True, True, True)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clicks the cell of Grid at Row and Column, through the grid's own mouse handling.
    ''' </summary>
    Public Sub Click(ByVal Grid As DataGridView, ByVal Row As Integer, ByVal Column As Integer)
        Dim Box As Drawing.Rectangle = Grid.GetCellDisplayRectangle(Column, Row, False)
        Dim Press As New MouseEventArgs(MouseButtons.Left, 1, Box.X + 4, Box.Y + 4, 0)

        Grid.Focus()
        Handle(Grid, "OnMouseDown", Press)
        Handle(Grid, "OnMouseUp", Press)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Types Text into the current cell of Grid and presses Key, through the grid's own key
    ''' handling.
    ''' </summary>
    Public Sub Type(ByVal Grid As DataGridView, ByVal Text As String, ByVal Key As Keys)
        Grid.BeginEdit(True)
        Grid.EditingControl.Text = Text
        Handle(Grid, "ProcessDataGridViewKey", New KeyEventArgs(Key))
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Gives the window back the activation that a desktop's window manager gives it when a
    ''' message box closes, which Xvfb alone never sends.
    ''' </summary>
    Public Sub Reactivate()
        ' WM_ACTIVATE with WA_ACTIVE
        Dim Activate As Message = Message.Create(Form.Handle, &H6, New IntPtr(1), IntPtr.Zero)

        GetType(Form).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, {Activate})
        Application.DoEvents()
    End Sub

    Private Shared Sub Handle(ByVal Grid As DataGridView, ByVal Name As String, ByVal Args As EventArgs)
        GetType(DataGridView).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, {Args})
    End Sub

    Public Function Status() As String
        Return Form.slblStatus.Text
    End Function

    ''' <summary>
    ''' Clicks Get Measurement and waits until Done holds.
    ''' </summary>
    Public Function Measure(ByVal Done As Func(Of Boolean)) As Boolean
        Form.cmdGetMeasurement.PerformClick()
        Return WaitFor(Done)
    End Function

    Public Function Cell(ByVal Grid As DataGridView, ByVal Row As Integer, ByVal Column As DataGridViewColumn) As String
        Return CStr(Grid.Rows(Row).Cells(Column.Index).Value)
    End Function

    ''' <summary>
    ''' A member of MainForm that the program keeps private.
    ''' </summary>
    Public Function PrivateMember(ByVal Name As String, ParamArray Args() As Object) As Object
        Dim Member As MemberInfo = GetType(MainForm).GetMember(Name, BindingFlags.NonPublic Or BindingFlags.Instance)(0)

        If TypeOf Member Is FieldInfo Then Return CType(Member, FieldInfo).GetValue(Form)
        Return CType(Member, MethodInfo).Invoke(Form, Args)
    End Function

    Private Sub Answer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answer.Tick
        For Each Box As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Box Is Form OrElse Not Box.Visible Then Continue For
            Dim Text As FieldInfo = Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Shown.Add(If(Text Is Nothing, Box.Text, CStr(Text.GetValue(Box))))
            Box.Controls.OfType(Of Button)().First().PerformClick()
        Next
    End Sub
End Class
