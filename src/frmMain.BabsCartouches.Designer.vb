Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtArtBezeichnungBabsDiv As SymTaZ.LabelTextBox
    Friend WithEvents txtUebungsnameBabsDiv As SymTaZ.LabelTextBox
    Friend WithEvents txtLagezentrumBabsDiv As SymTaZ.LabelTextBox
    Friend WithEvents txtStabBabsDiv As SymTaZ.LabelTextBox
    Friend WithEvents ShapeContainer3 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape7 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape6 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape5 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents txtEditEreigniszeitBabsDiv As SymTaZ.LabelTextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtNamenskuerzelBabsDiv As SymTaZ.LabelTextBox
    Friend WithEvents txtBisDatumZeitBabsDiv As SymTaZ.LabelTextBox
    Friend WithEvents txtAbDatumZeitBabsDiv As SymTaZ.LabelTextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents babsNachrichtenTab As System.Windows.Forms.TabPage
    Friend WithEvents txtKarteBabsFuehrung As SymTaZ.LabelTextBox
    Friend WithEvents txtFuehrungskarteBabsFuehrung As SymTaZ.LabelTextBox
    Friend WithEvents txtUebungsnameBabsFuehrung As SymTaZ.LabelTextBox
    Friend WithEvents txtLagezentrumBabsFuehrung As SymTaZ.LabelTextBox
    Friend WithEvents txtStabBabsFuehrung As SymTaZ.LabelTextBox
    Friend WithEvents ShapeContainer6 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape12 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape11 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape10 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape9 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents txtKartenfuehrungsphaseBabsFuehrung As SymTaZ.LabelTextBox
    Friend WithEvents txtEreignisphaseBabsFuehrung As SymTaZ.LabelTextBox
    Friend WithEvents txtKartenfuehrungBabsFuehrung As SymTaZ.LabelTextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents txtKarteBabsNachrichten As SymTaZ.LabelTextBox
    Friend WithEvents txtNachrichtenkarteBabsNachrichten As SymTaZ.LabelTextBox
    Friend WithEvents txtUebungsnameBabsNachrichten As SymTaZ.LabelTextBox
    Friend WithEvents txtLagezentrumBabsNachrichten As SymTaZ.LabelTextBox
End Class
