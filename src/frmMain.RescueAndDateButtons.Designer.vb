Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtStabBabsNachrichten As SymTaZ.LabelTextBox
    Friend WithEvents ShapeContainer7 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape16 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape15 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape14 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape13 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents txtEreigniszeitBabsNachrichten As SymTaZ.LabelTextBox
    Friend WithEvents txtNamenskuerzelBabsNachrichten As SymTaZ.LabelTextBox
    Friend WithEvents txtKartenfuehrungZeitBabsNachrichten As SymTaZ.LabelTextBox
    Friend WithEvents txtPhaseBabsNachrichten As SymTaZ.LabelTextBox
    Friend WithEvents nmrVertikalFreitext03 As System.Windows.Forms.NumericUpDown
    Friend WithEvents tabPersBergUebersicht As System.Windows.Forms.TabPage
    Friend WithEvents txtPersTote As SymTaZ.LabelTextBox
    Friend WithEvents txtPersEingesperrte As SymTaZ.LabelTextBox
    Friend WithEvents txtPersObdachlose As SymTaZ.LabelTextBox
    Friend WithEvents txtPersVermisste As SymTaZ.LabelTextBox
    Friend WithEvents txtPersVerletzte As SymTaZ.LabelTextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents btnDate03 As System.Windows.Forms.Button
    Friend WithEvents btnDrag As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmboVertKlassifizierung1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmboVertKlassifizierung2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmboKlassifizierungBabsFuehrung As System.Windows.Forms.ComboBox
    Friend WithEvents cmboKlassifizierungBabsNachrichten As System.Windows.Forms.ComboBox
    Friend WithEvents cmboKlassifizierungBabsDiv As System.Windows.Forms.ComboBox
    Friend WithEvents btnDateUebungsDatum As System.Windows.Forms.Button
    Friend WithEvents btnDateKartenfuehrungsphaseBabsFuehrung As System.Windows.Forms.Button
    Friend WithEvents btnDateEreignisphaseBabsFuehrung As System.Windows.Forms.Button
    Friend WithEvents btnDateKartenfuehrungZeitBabsNachrichten As System.Windows.Forms.Button
    Friend WithEvents btnDateEreigniszeitBabsNachrichten As System.Windows.Forms.Button
    Friend WithEvents btnDateEditEreigniszeitBabsDiv As System.Windows.Forms.Button
    Friend WithEvents btnDateAbDatumZeitBabsDiv As System.Windows.Forms.Button
    Friend WithEvents btnDateBisDatumZeitBabsDiv As System.Windows.Forms.Button
    Friend WithEvents cmboColorStyleBabs03 As System.Windows.Forms.ComboBox
End Class
