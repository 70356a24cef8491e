''' <summary>
''' Help > About: the product name and version, and an OK button that closes the dialog.
''' </summary>
Public Class AboutForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button

    Public Sub New()
        lblProduct = New Label
        lblProduct.AutoSize = True
        lblProduct.Location = New Point(12, 16)
        lblProduct.Text = My.Application.Info.ProductName & " v" & My.Application.Info.Version.ToString(3)

        cmdOK = New Button
        ' When the form is shown with ShowDialog, this DialogResult closes it on a click, so no
        ' Click handler is needed.
        cmdOK.DialogResult = DialogResult.OK
        cmdOK.Location = New Point(117, 48)
        cmdOK.Text = "OK"

        Controls.Add(lblProduct)
        Controls.Add(cmdOK)
        ' Enter also presses OK and closes the dialog.
        AcceptButton = cmdOK
        ClientSize = New Size(204, 84)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "About " & My.Application.Info.ProductName
    End Sub

End Class
