''' <summary>
''' Help > About: the program's title, version, description and copyright.
''' </summary>
Public Class About
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Dim info As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo = My.Application.Info
        Text = "About " & info.Title
        ShowDialogText(Me, info.Title & Environment.NewLine & "Version " & info.Version.ToString() & Environment.NewLine & Environment.NewLine & info.Description & Environment.NewLine & Environment.NewLine & info.Copyright)
    End Sub

    ''' <summary>
    ''' Lays out a plain dialog: the text above an OK button that closes it.
    ''' </summary>
    Friend Shared Sub ShowDialogText(dialog As Form, text As String)
        Dim okButton As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        dialog.Controls.Add(New Label With {.Name = "lblText", .Text = text, .Dock = DockStyle.Fill, .Padding = New Padding(10)})
        dialog.Controls.Add(okButton)
        dialog.AcceptButton = okButton
        dialog.FormBorderStyle = FormBorderStyle.FixedDialog
        dialog.MaximizeBox = False
        dialog.MinimizeBox = False
        dialog.StartPosition = FormStartPosition.CenterParent
        dialog.ClientSize = New Size(420, 220)
    End Sub

End Class
