Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlPreview As System.Windows.Forms.Panel
    Friend WithEvents pnlAbout As System.Windows.Forms.Panel
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents CustomMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents tabEditors As System.Windows.Forms.TabControl
    Friend WithEvents tabSymbolEditor As System.Windows.Forms.TabPage
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents lblHorizontalMove As System.Windows.Forms.Label
    Friend WithEvents lblVerticalTextSpacing As System.Windows.Forms.Label
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents lblSymbolMargin As System.Windows.Forms.Label
    Friend WithEvents nmrHorizontalMove As System.Windows.Forms.NumericUpDown
    Friend WithEvents nmrVerticalTextSpacing As System.Windows.Forms.NumericUpDown
    Friend WithEvents nmrFontSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents nmrSymbolMargin As System.Windows.Forms.NumericUpDown
    Friend WithEvents tabKartuschenEditor As System.Windows.Forms.TabPage
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents txtUebungsDatum As SymTaZ.LabelTextBox
    Friend WithEvents txtUebungsOrganisation As SymTaZ.LabelTextBox
    Friend WithEvents txtOrtDatum As SymTaZ.LabelTextBox
    Friend WithEvents txtBlindZeile3 As SymTaZ.LabelTextBox
    Friend WithEvents txtMassstabBezeichnung As SymTaZ.LabelTextBox
    Friend WithEvents txtBeilageBezeichnung As SymTaZ.LabelTextBox
    Friend WithEvents txtKartuschenUmschreibung As SymTaZ.LabelTextBox
    Friend WithEvents txtBlindZeile2 As SymTaZ.LabelTextBox
    Friend WithEvents txtDeckName As SymTaZ.LabelTextBox
    Friend WithEvents txtBlindZeile1 As SymTaZ.LabelTextBox
    Friend WithEvents txtTruppenBezeichnung As SymTaZ.LabelTextBox
    Friend WithEvents txtDokumentBezeichnung As SymTaZ.LabelTextBox
    Friend WithEvents txtUebungsbezeichnung As SymTaZ.LabelTextBox
    Friend WithEvents txtKursBezeichnung As SymTaZ.LabelTextBox
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents nmrVertikalFreitext As System.Windows.Forms.NumericUpDown
    Friend WithEvents tabRegl5200203 As System.Windows.Forms.TabPage
    Friend WithEvents btnAll03 As System.Windows.Forms.Button
    Friend WithEvents btnSearch03 As System.Windows.Forms.Button
    Friend WithEvents cmboSymbol03 As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearch03 As System.Windows.Forms.TextBox
    Friend WithEvents txtLBedge As SymTaZ.LabelTextBox

End Class
