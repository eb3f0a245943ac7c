''' <summary>
''' Help > Source: where the program's symbols come from, the two regulation documents.
''' </summary>
Public Class Source
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Text = "Source"
        About.ShowDialogText(Me, "The symbols and formations follow the regulations:" & Environment.NewLine & Environment.NewLine &
            "52.002/03: " & My.Settings.Reglement5200203File & Environment.NewLine &
            "BABS: " & My.Settings.ReglementBabsFile & Environment.NewLine & Environment.NewLine &
            "Both documents are in the data folder: " & frmMain.DataFolder)
    End Sub

End Class
