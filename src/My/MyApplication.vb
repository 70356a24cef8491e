' Configures the Visual Basic application framework to run a single instance with visual styles,
' saving settings and shutting down when the main form closes, and passes files named on later
' launches to the running main form.
Namespace My

    Partial Friend Class MyApplication
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.InCap.MainForm
        End Sub

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, _
        ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) _
        Handles Me.StartupNextInstance
            ' Only the first argument naming an existing file is opened; arguments that are not
            ' existing files are skipped.
            For Each strArg In e.CommandLine
                Dim FI As New IO.FileInfo(strArg)
                If FI.Exists Then
                    CType(Me.MainForm, Global.InCap.MainForm).OpenFile(strArg)
                    Exit For
                End If
            Next
        End Sub
    End Class

End Namespace
