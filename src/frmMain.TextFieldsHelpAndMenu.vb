' Connects the form's input fields, combo boxes and radio buttons to the symbol preview, sets up
' context help and builds the main menu in code. Typing restarts keyUpTimer, so RefreshDisplay
' runs once after a pause in typing. Leaving a field or changing a selection refreshes at once.
' HandleLostFocus stops the timer first, but handlers that call RefreshDisplay directly leave it
' running. CreateHelp settles the help file through UpdateHelpLocation and then registers
' per-control help, while CreateMenu builds the menu strip and makes it MainMenuStrip. Each
' settings handler later finds its submenu there by item Name, moves the check mark to the clicked
' item, stores that item's Name in My.Settings and applies it.
Imports System.IO

Imports AxSHDocVw
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs an item selected in cmboStructure03, since its id is read without a null check. Only
    ''' the "ZivilerAufbau" structure opens the BABS regulation; every other structure opens the
    ''' other regulation, both from the data folder. Process.Start opens the path with the program
    ''' registered for its file type and throws if it cannot be opened.
    ''' </summary>
    Private Sub btnRegl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegl.Click
        If CType(cmboStructure03.SelectedItem, ComboItem).id = "ZivilerAufbau" Then
            ' DataFolder and the settings file name are joined by plain concatenation, the same
            ' way the help file path is built below.
            System.Diagnostics.Process.Start(DataFolder & My.Settings.ReglementBabsFile)
        Else
            System.Diagnostics.Process.Start(DataFolder & My.Settings.Reglement5200203File)
        End If
    End Sub

    ''' <summary>
    ''' Besides the text boxes' LostFocus, this also takes selection changes of the two combo boxes
    ''' and the three radio buttons, so picking a value redraws at once instead of waiting for focus
    ''' to move. A click that moves the radio selection raises CheckedChanged on both the old and
    ''' the new button, so it refreshes twice.
    ''' </summary>
    Private Sub Regl03TextBoxes_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtLM.LostFocus, txtLB.LostFocus, txtLTedge.LostFocus, txtLT.LostFocus, txtMunderB.LostFocus, txtMT.LostFocus, txtMB.LostFocus, txtRT.LostFocus, txtRBedge.LostFocus, txtRB.LostFocus, txtRM.LostFocus, txtLBedge.LostFocus, cmboRTedge.SelectedIndexChanged, rdoRight03.CheckedChanged, rdoLeft03.CheckedChanged, rdoCenter03.CheckedChanged, cmboCondition03.SelectedIndexChanged
        HandleLostFocus()
    End Sub

    ''' <summary>
    ''' txtD also raises SelectedIndexChanged, so it is a combo box. Choosing a list entry there
    ''' refreshes right away, while typed free text waits for LostFocus or the KeyUp timer.
    ''' </summary>
    Private Sub DiverseTextBoxes_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtD.LostFocus, txtE.LostFocus, txtF.LostFocus, txtG.LostFocus, txtH.LostFocus, txtJ.LostFocus, txtK.LostFocus, txtD.SelectedIndexChanged
        HandleLostFocus()
    End Sub

    ''' <summary>
    ''' The two classification combo boxes are included here for LostFocus only. Their
    ''' SelectedIndexChanged events have separate handlers further down that refresh directly.
    ''' </summary>
    Private Sub KartuschenTextBoxes_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles _
    txtUebungsDatum.LostFocus, txtUebungsOrganisation.LostFocus, txtOrtDatum.LostFocus, txtBlindZeile3.LostFocus, _
    txtMassstabBezeichnung.LostFocus, txtBeilageBezeichnung.LostFocus, txtKartuschenUmschreibung.LostFocus, _
    txtBlindZeile2.LostFocus, txtDeckName.LostFocus, txtBlindZeile1.LostFocus, txtTruppenBezeichnung.LostFocus, _
    txtDokumentBezeichnung.LostFocus, txtUebungsbezeichnung.LostFocus, txtKursBezeichnung.LostFocus, cmboVertKlassifizierung1.LostFocus, cmboVertKlassifizierung2.LostFocus
        HandleLostFocus()
    End Sub

    ''' <summary>
    ''' These BABS fields call RefreshDisplay directly instead of HandleLostFocus, so a tick already
    ''' pending from an earlier KeyUp is not cancelled and can redraw once more.
    ''' </summary>
    Private Sub KartuschenBABSTextBoxes_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles _
    txtKarteMasstabBabsDiv.LostFocus, txtArtBezeichnungBabsDiv.LostFocus, txtUebungsnameBabsDiv.LostFocus, txtLagezentrumBabsDiv.LostFocus, _
    txtStabBabsDiv.LostFocus, txtEditEreigniszeitBabsDiv.LostFocus, txtNamenskuerzelBabsDiv.LostFocus, txtBisDatumZeitBabsDiv.LostFocus, _
    txtAbDatumZeitBabsDiv.LostFocus, txtKarteBabsFuehrung.LostFocus, txtFuehrungskarteBabsFuehrung.LostFocus, txtUebungsnameBabsFuehrung.LostFocus, _
    txtLagezentrumBabsFuehrung.LostFocus, txtStabBabsFuehrung.LostFocus, txtKartenfuehrungsphaseBabsFuehrung.LostFocus, txtEreignisphaseBabsFuehrung.LostFocus, _
    txtKartenfuehrungBabsFuehrung.LostFocus, txtKarteBabsNachrichten.LostFocus, txtNachrichtenkarteBabsNachrichten.LostFocus, txtUebungsnameBabsNachrichten.LostFocus, _
    txtLagezentrumBabsNachrichten.LostFocus, txtStabBabsNachrichten.LostFocus, txtEreigniszeitBabsNachrichten.LostFocus, txtNamenskuerzelBabsNachrichten.LostFocus, _
    txtKartenfuehrungZeitBabsNachrichten.LostFocus, txtPhaseBabsNachrichten.LostFocus, cmboKlassifizierungBabsFuehrung.LostFocus, cmboKlassifizierungBabsNachrichten.LostFocus, cmboKlassifizierungBabsDiv.LostFocus
        RefreshDisplay()

    End Sub

    ''' <summary>
    ''' The casualty count fields are treated like every other text field: they give an immediate
    ''' refresh when focus leaves them.
    ''' </summary>
    Private Sub PersonenBergungTextBoxes_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPersTote.LostFocus, txtPersEingesperrte.LostFocus, txtPersObdachlose.LostFocus, txtPersVermisste.LostFocus, txtPersVerletzte.LostFocus
        HandleLostFocus()
    End Sub

    ''' <summary>
    ''' Every KeyUp handler funnels into HandleKeyUp. Each keystroke therefore only restarts the
    ''' timer and never redraws by itself.
    ''' </summary>
    Private Sub Regl03TextBoxes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLM.KeyUp, txtLB.KeyUp, txtLTedge.KeyUp, txtLT.KeyUp, txtMunderB.KeyUp, txtMT.KeyUp, txtMB.KeyUp, txtRT.KeyUp, txtRBedge.KeyUp, txtRB.KeyUp, txtRM.KeyUp, txtLBedge.KeyUp, cmboRTedge.KeyUp
        HandleKeyUp()
    End Sub

    Private Sub DiverseTextBoxes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtD.KeyUp, txtE.KeyUp, txtF.KeyUp, txtG.KeyUp, txtH.KeyUp, txtJ.KeyUp, txtK.KeyUp
        HandleKeyUp()
    End Sub

    Private Sub KartuschenTextBoxes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
    txtUebungsDatum.KeyUp, txtUebungsOrganisation.KeyUp, txtOrtDatum.KeyUp, txtBlindZeile3.KeyUp, _
    txtMassstabBezeichnung.KeyUp, txtBeilageBezeichnung.KeyUp, txtKartuschenUmschreibung.KeyUp, _
    txtBlindZeile2.KeyUp, txtDeckName.KeyUp, txtBlindZeile1.KeyUp, txtTruppenBezeichnung.KeyUp, _
    txtDokumentBezeichnung.KeyUp, txtUebungsbezeichnung.KeyUp, txtKursBezeichnung.KeyUp, cmboVertKlassifizierung2.KeyUp, cmboVertKlassifizierung1.KeyUp
        HandleKeyUp()
    End Sub


    ''' <summary>
    ''' Same debounced path for all BABS text fields and their classification combo boxes, including
    ''' keys typed into the editable part of a combo box.
    ''' </summary>
    Private Sub KartuschenBABSTextBoxes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtKarteMasstabBabsDiv.KeyUp, txtArtBezeichnungBabsDiv.KeyUp, txtUebungsnameBabsDiv.KeyUp, txtLagezentrumBabsDiv.KeyUp, _
    txtStabBabsDiv.KeyUp, txtEditEreigniszeitBabsDiv.KeyUp, txtNamenskuerzelBabsDiv.KeyUp, txtBisDatumZeitBabsDiv.KeyUp, _
    txtAbDatumZeitBabsDiv.KeyUp, txtKarteBabsFuehrung.KeyUp, txtFuehrungskarteBabsFuehrung.KeyUp, txtUebungsnameBabsFuehrung.KeyUp, _
    txtLagezentrumBabsFuehrung.KeyUp, txtStabBabsFuehrung.KeyUp, txtKartenfuehrungsphaseBabsFuehrung.KeyUp, txtEreignisphaseBabsFuehrung.KeyUp, _
    txtKartenfuehrungBabsFuehrung.KeyUp, txtKarteBabsNachrichten.KeyUp, txtNachrichtenkarteBabsNachrichten.KeyUp, txtUebungsnameBabsNachrichten.KeyUp, _
    txtLagezentrumBabsNachrichten.KeyUp, txtStabBabsNachrichten.KeyUp, txtEreigniszeitBabsNachrichten.KeyUp, txtNamenskuerzelBabsNachrichten.KeyUp, _
    txtKartenfuehrungZeitBabsNachrichten.KeyUp, txtPhaseBabsNachrichten.KeyUp, cmboKlassifizierungBabsFuehrung.KeyUp, cmboKlassifizierungBabsNachrichten.KeyUp, cmboKlassifizierungBabsDiv.KeyUp
        HandleKeyUp()
    End Sub

    ''' <summary>
    ''' The casualty fields share the same debounced redraw as the other groups.
    ''' </summary>
    Private Sub PersonenBergungTextBoxes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPersTote.KeyUp, txtPersEingesperrte.KeyUp, txtPersObdachlose.KeyUp, txtPersVermisste.KeyUp, txtPersVerletzte.KeyUp
        HandleKeyUp()
    End Sub

    ''' <summary>
    ''' The timer is stopped before the immediate refresh so that a tick left over from typing does
    ''' not draw the same state a second time.
    ''' </summary>
    Private Sub HandleLostFocus()
        ' stop update loop and refresh display
        keyUpTimer.Stop()
        RefreshDisplay()
    End Sub
    Private Sub HandleKeyUp()
        ' stop and start update loop to refresh the display after the user stopped typing
        keyUpTimer.Stop()

        ' Stop followed by Start resets the countdown, so only the last key counts. Were the
        ' interval 500 ms, five keys typed 200 ms apart would give one refresh 500 ms after the
        ' fifth key.
        keyUpTimer.Start()
    End Sub

    ''' <summary>
    ''' A Windows Forms Timer keeps ticking until it is stopped. Stopping it before RefreshDisplay
    ''' makes each burst of typing produce exactly one redraw.
    ''' </summary>
    Private Sub TimerTick() Handles keyUpTimer.Tick
        ' Stopping first also means a slow redraw cannot let another tick queue up behind it.
        keyUpTimer.Stop()
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' A selection change in a classification list redraws immediately. Leaving the same combo box
    ''' afterwards redraws once more through its LostFocus handler.
    ''' </summary>
    Private Sub cmboVertKlassifizierung1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmboVertKlassifizierung1.SelectedIndexChanged
        RefreshDisplay()
    End Sub

    Private Sub cmboVertKlassifizierung2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmboVertKlassifizierung2.SelectedIndexChanged
        RefreshDisplay()
    End Sub

    Private Sub cmboKlassifizierungBabsFuehrung_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmboKlassifizierungBabsFuehrung.SelectedIndexChanged
        RefreshDisplay()
    End Sub

    Private Sub cmboKlassifizierungBabsNachrichten_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmboKlassifizierungBabsNachrichten.SelectedIndexChanged
        RefreshDisplay()
    End Sub

    Private Sub cmboKlassifizierungBabsDiv_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmboKlassifizierungBabsDiv.SelectedIndexChanged
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' UpdateHelpLocation runs first so that HelpNamespace is decided before any control is
    ''' registered with myHelpProvider.
    ''' </summary>
    Private Sub CreateHelp()
        UpdateHelpLocation()
        ' The maximum length is read from My.Settings once, when the string is built. A later
        ' change to TextBoxesMaxLength is not reflected until CreateHelp runs again.
        myHelpProvider.SetHelpString(txtD, "Choose reinforcement or reduction from the list. Free text is also permitted. Maximum " + My.Settings.TextBoxesMaxLength.ToString() + " charcters allowed.")
        myHelpProvider.SetShowHelp(txtD, True)

        myHelpProvider.SetHelpString(txtE, "Free text, usually country. Maximum " + My.Settings.TextBoxesMaxLength.ToString() + " charcters allowed.")
        myHelpProvider.SetShowHelp(txtE, True)

        myHelpProvider.SetHelpString(txtF, "Superior command (number). Maximum " + My.Settings.TextBoxesMaxLength.ToString() + " charcters allowed.")
        myHelpProvider.SetShowHelp(txtF, True)

        myHelpProvider.SetHelpString(txtG, "Date (and time). You can set the date format generated by the button in the option menu. Maximum " + My.Settings.TextBoxesMaxLength.ToString() + " charcters allowed.")
        myHelpProvider.SetShowHelp(txtG, True)

        myHelpProvider.SetHelpString(txtH, "Standardisation or calibre. Maximum " + My.Settings.TextBoxesMaxLength.ToString() + " charcters allowed.")
        myHelpProvider.SetShowHelp(txtH, True)

        myHelpProvider.SetHelpString(txtJ, "Desgnation of unit or sub-unit (number). Maximum " + My.Settings.TextBoxesMaxLength.ToString() + " charcters allowed.")
        myHelpProvider.SetShowHelp(txtJ, True)

        myHelpProvider.SetHelpString(txtK, "Optional free text. Maximum " + My.Settings.TextBoxesMaxLength.ToString() + " charcters allowed.")
        myHelpProvider.SetShowHelp(txtK, True)

        ' The selector combo boxes get fixed help strings with no length limit, since they are
        ' filled from lists.
        myHelpProvider.SetHelpString(cmboForm, "Select kind or group.")
        myHelpProvider.SetShowHelp(cmboForm, True)

        myHelpProvider.SetHelpString(cmboType, "Select basic topic / source.")
        myHelpProvider.SetShowHelp(cmboType, True)

        myHelpProvider.SetHelpString(cmboHierarchy, "Select the level of command and hierarchical designation, if any.")
        myHelpProvider.SetShowHelp(cmboHierarchy, True)

        myHelpProvider.SetHelpString(cmboSymbol, "Select on of the basic form model symbol")
        myHelpProvider.SetShowHelp(cmboSymbol, True)

        myHelpProvider.SetHelpString(chkStab, "Show this unit as forward command post.")
        myHelpProvider.SetShowHelp(chkStab, True)

        myHelpProvider.SetHelpString(chkDotted, "Show this unit as planed unit.")
        myHelpProvider.SetShowHelp(chkDotted, True)

        myHelpProvider.SetHelpString(chkAutomaticScale, "Best-fit zoom factor")
        myHelpProvider.SetShowHelp(chkAutomaticScale, True)
        myHelpProvider.SetHelpString(scaleBar, "Set manualy zoom-factor")
        myHelpProvider.SetShowHelp(scaleBar, True)
        myHelpProvider.SetHelpString(txtFactor, "Set manualy zoom-factor")
        myHelpProvider.SetShowHelp(txtFactor, True)

        ' The form, the tool strip and the SVG preview get ShowHelp without a help string. For
        ' them, F1 can only lead to the file in HelpNamespace, and only when UpdateHelpLocation
        ' found one.
        myHelpProvider.SetShowHelp(Me, True)
        myHelpProvider.SetShowHelp(myToolStrip, True)
        myHelpProvider.SetShowHelp(SVGPreview.SVGControl, True)

    End Sub
    ''' <summary>
    ''' Lookup order: the help file for the current language, then the German .chm, then no help at
    ''' all. For "fr" the first path is DataFolder + HelpBaseName + "fr" + HELP_EXTENSION, joined
    ''' without a separator, so DataFolder must end with one.
    ''' </summary>
    Public Sub UpdateHelpLocation()
        ' Example: language "it" produces the path DataFolder & HelpBaseName & "it" &
        ' HELP_EXTENSION, which is checked on disk before it is assigned.
        Dim helpFile As String = DataFolder + My.Settings.HelpBaseName + LanguageHandler.language + HELP_EXTENSION
        If File.Exists(helpFile) Then
            myHelpProvider.HelpNamespace = helpFile
        Else
            ' The German fallback is only tried for other languages. For German, the path just
            ' tested already was the German file.
            If LanguageHandler.language <> Language.GERMAN Then
                helpFile = (DataFolder + My.Settings.HelpBaseName + Language.GERMAN + HELP_EXTENSION)
                If File.Exists(helpFile) Then
                    myHelpProvider.HelpNamespace = helpFile
                Else
                    ' Clearing HelpNamespace is what makes MenuHelp show its "No help file
                    ' available" message instead of opening a file.
                    myHelpProvider.HelpNamespace = Nothing
                End If
            Else
                myHelpProvider.HelpNamespace = Nothing

            End If
        End If
    End Sub

#Region "MenuStrip"
    ''' <summary>
    ''' Builds the whole menu bar in code. The item Names set here are the keys the handlers below
    ''' use to find submenus, and the values they store in My.Settings.
    ''' </summary>
    Private Sub CreateMenu()
        Dim oMenuStrip As MenuStrip = Me.CustomMenuStrip

        Dim oMainMenu As ToolStripMenuItem
        Dim oSubMenu As ToolStripMenuItem

        ' The menu uses the form's font so that it matches the rest of the window.
        oMenuStrip.Font = Me.Font
        oMainMenu = New ToolStripMenuItem("File")
        oMainMenu.Name = "mnuFile"
        oSubMenu = New ToolStripMenuItem("New", Nothing, New EventHandler(AddressOf MenuNew))
        oSubMenu.Name = "mnuNew"
        oSubMenu.ShortcutKeys = Keys.N Or Keys.Control
        oMainMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem("Open...", Nothing, New EventHandler(AddressOf MenuOpen))
        oSubMenu.Name = "mnuOpen"
        oSubMenu.ShortcutKeys = Keys.Control Or Keys.O
        oSubMenu.Image = My.Resources.Resources.open
        oMainMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem("Save as...", Nothing, New EventHandler(AddressOf MenuSaveAs))
        oSubMenu.Name = "mnuSaveAs"
        oSubMenu.ShortcutKeys = Keys.S Or Keys.Control
        oSubMenu.Image = My.Resources.Resources.save
        oMainMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem("Copy to clipboard", Nothing, New EventHandler(AddressOf MenuCopyToClipboard))
        oSubMenu.Name = "mnuCopyToClipboard"
        ' Ctrl+C is also the standard copy key in text fields. ProcessCmdKey gives that key back
        ' to text boxes before this shortcut is matched.
        oSubMenu.ShortcutKeys = Keys.C Or Keys.Control
        oSubMenu.Image = My.Resources.Resources.copy
        oMainMenu.DropDownItems.Add(oSubMenu)
        oMainMenu.DropDownItems.Add(New ToolStripSeparator())
        oSubMenu = New ToolStripMenuItem("Exit", Nothing, New EventHandler(AddressOf MenuExit))
        oSubMenu.Name = "mnuExit"
        oSubMenu.ShortcutKeys = Keys.B Or Keys.Control
        oMainMenu.DropDownItems.Add(oSubMenu)
        oMenuStrip.Items.Add(oMainMenu)

        oMainMenu = New ToolStripMenuItem("Settings")
        oMainMenu.Name = "mnuSettings"
        Dim oSettingsMenu As ToolStripMenuItem = New ToolStripMenuItem("Languages")
        oSettingsMenu.Name = "mnuLanguages"
        oSubMenu = New ToolStripMenuItem("Deutsch", Nothing, New EventHandler(AddressOf MenuLanguage))
        ' Each language item's Name is a Language constant. MenuLanguage reads it back and passes
        ' it to LanguageHandler.language and My.Settings.Language.
        oSubMenu.Name = Language.GERMAN
        oSubMenu.ShortcutKeys = Keys.D Or Keys.Control
        oSettingsMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem("Français", Nothing, New EventHandler(AddressOf MenuLanguage))
        oSubMenu.Name = Language.FRENCH
        oSubMenu.ShortcutKeys = Keys.F Or Keys.Control
        oSettingsMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem("Italiano", Nothing, New EventHandler(AddressOf MenuLanguage))
        oSubMenu.Name = Language.ITALIAN
        oSubMenu.ShortcutKeys = Keys.I Or Keys.Control
        oSettingsMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem("English", Nothing, New EventHandler(AddressOf MenuLanguage))
        oSubMenu.Name = Language.ENGLISH
        oSubMenu.ShortcutKeys = Keys.E Or Keys.Control
        oSettingsMenu.DropDownItems.Add(oSubMenu)
        oMainMenu.DropDownItems.Add(oSettingsMenu)

        oSettingsMenu = New ToolStripMenuItem("Scale")
        oSettingsMenu.Name = "mnuScale"
        ' The "auto" item's Name is passed to UpdateScaleFactor and stored in My.Settings.Scale
        ' just like the numeric entries.
        oSubMenu = New ToolStripMenuItem("auto", Nothing, New EventHandler(AddressOf MenuScale))
        oSubMenu.Name = "auto"
        oSettingsMenu.DropDownItems.Add(oSubMenu)
        ' Nine items: 1, 1.5, 2 and so on up to 5. A step of 0.5 is exact in binary floating
        ' point, so the loop reaches 5.0 exactly and no entry is lost to rounding.
        For iScale As Double = 1.0 To 5.0 Step 0.5
            oSubMenu = New ToolStripMenuItem(iScale.ToString(), Nothing, New EventHandler(AddressOf MenuScale))
            ' Double.ToString follows the current culture, so the item Name that reaches
            ' My.Settings.Scale and UpdateScaleFactor may read "1.5" or "1,5".
            oSubMenu.Name = iScale.ToString()
            oSettingsMenu.DropDownItems.Add(oSubMenu)
        Next
        ' With no Step clause the step is 1, giving five more items: 6, 7, 8, 9 and 10.
        For iScale As Double = 6.0 To 10.0
            oSubMenu = New ToolStripMenuItem(iScale.ToString(), Nothing, New EventHandler(AddressOf MenuScale))
            oSubMenu.Name = iScale.ToString()
            oSettingsMenu.DropDownItems.Add(oSubMenu)
        Next
        ' Adds 15 and 20. The next loop adds 30, 40 and 50, so the Scale submenu ends with 20
        ' items including "auto".
        For iScale As Double = 15.0 To 20.0 Step 5
            oSubMenu = New ToolStripMenuItem(iScale.ToString(), Nothing, New EventHandler(AddressOf MenuScale))
            oSubMenu.Name = iScale.ToString()
            oSettingsMenu.DropDownItems.Add(oSubMenu)
        Next
        For iScale As Double = 30.0 To 50.0 Step 10
            oSubMenu = New ToolStripMenuItem(iScale.ToString(), Nothing, New EventHandler(AddressOf MenuScale))
            oSubMenu.Name = iScale.ToString()
            oSettingsMenu.DropDownItems.Add(oSubMenu)
        Next
        oMainMenu.DropDownItems.Add(oSettingsMenu)
        oMenuStrip.Items.Add(oMainMenu)

        oSettingsMenu = New ToolStripMenuItem("Date format")
        oSettingsMenu.Name = "mnuDateFormat"
        ' The sample date is read once, when the menu is built, so the labels keep showing that
        ' day until the menu is built again.
        Dim dateSample As New Date()
        dateSample = DateTime.Now()
        ' The visible text is the current date rendered in the format, with month and day names
        ' following the current culture. The Name holds the raw format string that MenuDateFormat
        ' stores.
        oSubMenu = New ToolStripMenuItem(dateSample.ToString("dd.MM.yy"), Nothing, New EventHandler(AddressOf MenuDateFormat))
        oSubMenu.Name = "dd.MM.yy"
        oSettingsMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem(dateSample.ToString("dd.MM.yyyy"), Nothing, New EventHandler(AddressOf MenuDateFormat))
        oSubMenu.Name = "dd.MM.yyyy"
        oSettingsMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem(dateSample.ToString("d. MMM yy"), Nothing, New EventHandler(AddressOf MenuDateFormat))
        oSubMenu.Name = "d. MMM yy"
        oSettingsMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem(dateSample.ToString("d. MMMM yyyy"), Nothing, New EventHandler(AddressOf MenuDateFormat))
        oSubMenu.Name = "d. MMMM yyyy"
        oSettingsMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem(dateSample.ToString("dddd d. MMMM yyyy"), Nothing, New EventHandler(AddressOf MenuDateFormat))
        oSubMenu.Name = "dddd d. MMMM yyyy"
        oSettingsMenu.DropDownItems.Add(oSubMenu)
        oMainMenu.DropDownItems.Add(oSettingsMenu)
        oMenuStrip.Items.Add(oMainMenu)

        ' The preview entry opens through MenuPreview with Ctrl+P.
        oMainMenu = New ToolStripMenuItem("Vorschau")
        oMainMenu.Name = "mnuMainPreview"

        oSubMenu = New ToolStripMenuItem("öffnen", Nothing, New EventHandler(AddressOf MenuPreview))
        oSubMenu.Name = "mnuPreview"
        oSubMenu.ShortcutKeys = Keys.P Or Keys.Control
        oMainMenu.DropDownItems.Add(oSubMenu)
        oMenuStrip.Items.Add(oMainMenu)

        oMainMenu = New ToolStripMenuItem("Help")
        oMainMenu.Name = "mnuMainHelp"
        oSubMenu = New ToolStripMenuItem("Help...", Nothing, New EventHandler(AddressOf MenuHelp))
        oSubMenu.Name = "mnuHelp"
        oSubMenu.ShortcutKeys = Keys.H Or Keys.Control
        oSubMenu.Image = My.Resources.Resources.help
        oMainMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem("Source...", Nothing, New EventHandler(AddressOf MenuSource))
        oSubMenu.Name = "mnuSource"
        oSubMenu.ShortcutKeys = Keys.Q Or Keys.Control
        oMainMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem("About...", Nothing, New EventHandler(AddressOf MenuAbout))
        oSubMenu.Name = "mnuAbout"
        oSubMenu.ShortcutKeys = Keys.A Or Keys.Control
        oMainMenu.DropDownItems.Add(oSubMenu)
        oMainMenu.DropDownItems.Add(New ToolStripSeparator()) ' To Insert a split line
        ' The items after the separator, Register and Support, get their own handlers, and only
        ' Register has a shortcut.
        oSubMenu = New ToolStripMenuItem("Register...", Nothing, New EventHandler(AddressOf MenuRegister))
        oSubMenu.Name = "mnuRegister"
        oSubMenu.ShortcutKeys = Keys.R Or Keys.Control
        oMainMenu.DropDownItems.Add(oSubMenu)
        oSubMenu = New ToolStripMenuItem("Support...", Nothing, New EventHandler(AddressOf MenuSupport))
        oSubMenu.Name = "mnuSupport"
        oMainMenu.DropDownItems.Add(oSubMenu)
        oMenuStrip.Items.Add(oMainMenu)

        ' The strip docks at the top. It is then made MainMenuStrip, which is the collection every
        ' settings handler searches with Items("mnuSettings").
        oMenuStrip.Dock = DockStyle.Top
        Me.MainMenuStrip = oMenuStrip
        Me.Controls.Add(oMenuStrip)
    End Sub

    Private Sub MenuNew(ByVal sender As Object, ByVal e As EventArgs)
        ' "New" reuses exactly what the cancel button does, so both reset the form the same way.
        btnCancel_Click(sender, e)
    End Sub

    Private Sub MenuOpen(ByVal sender As Object, ByVal e As EventArgs)
        ' Open, Save As and Copy only forward to ImportExportHandler. This form does no file or
        ' clipboard work of its own.
        ImportExportHandler.ImportFile()
    End Sub
    Private Sub MenuSaveAs(ByVal sender As Object, ByVal e As EventArgs)
        ImportExportHandler.SaveAs()
    End Sub
    Private Sub MenuCopyToClipboard(ByVal sender As Object, ByVal e As EventArgs)
        ImportExportHandler.CopyToClipboard()
    End Sub

    ''' <summary>
    ''' The copy shortcut in a text field copies the field's text, not the symbol.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' Returning False without calling the base class skips the menu shortcut lookup, so the
        ' keystroke reaches the text box's own copy. Combo boxes are not TextBoxBase, so Ctrl+C
        ' there still runs the menu's copy.
        If keyData = (Keys.Control Or Keys.C) AndAlso TypeOf ActiveControl Is TextBoxBase Then Return False
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub MenuExit(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    Private Sub MenuVorschau(ByVal sender As Object, ByVal e As EventArgs)
        ' Shows frmSymOverview through its default instance, without blocking this form.
        frmSymOverview.Show()
    End Sub

    Private Sub MenuLanguage(ByVal sender As Object, ByVal e As EventArgs)
        ' The cast runs outside the Try block, so the handler must be called with a
        ' ToolStripMenuItem as sender.
        Dim oSender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim name As String = oSender.Name

        Try
            Dim oMenu As ToolStripMenuItem = CType(Me.MainMenuStrip.Items("mnuSettings"), ToolStripMenuItem)
            Dim oSubLanguageMenu As ToolStripMenuItem = CType(oMenu.DropDownItems("mnuLanguages"), ToolStripMenuItem)
            Dim oMenuChild As ToolStripMenuItem
            ' Marks only the clicked language as checked. Every child of this submenu is a
            ' ToolStripMenuItem, because CreateMenu adds no separator to it.
            For Each oMenuChild In oSubLanguageMenu.DropDownItems
                If oMenuChild.Name = name Then
                    oMenuChild.Checked = True
                Else
                    oMenuChild.Checked = False
                End If

            Next
            ' The new language is stored in both places before any translation starts, because
            ' TranslateGeometry and TranslateInterface are called afterwards.
            My.Settings.Language = name
            LanguageHandler.language = name
            ' Geometry is only retranslated and redrawn when the form is already displaying.
            ' ReadyToDisplay is cleared while TranslateGeometry runs and set again just before
            ' RefreshDisplay.
            If Me.ReadyToDisplay Then
                Me.ReadyToDisplay = False
                LanguageHandler.TranslateGeometry()
                Me.ReadyToDisplay = True
                RefreshDisplay()
            End If
            ' The interface texts are translated in every case, even before the form is ready to
            ' display.
            LanguageHandler.TranslateInterface()
        Catch ex As Exception
            ' A missing "mnuSettings" or "mnuLanguages" item makes the lookups above return
            ' Nothing. The resulting exception lands here and is only logged.
            Logger.Write("Could not locate and update language menu '" + name + "'", Logger.LEVEL.ERROR)
        End Try

    End Sub

    Private Sub MenuScale(ByVal sender As Object, ByVal e As EventArgs)
        Dim oSender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim name As String = oSender.Name

        Try
            Dim oMenu As ToolStripMenuItem = CType(Me.MainMenuStrip.Items("mnuSettings"), ToolStripMenuItem)
            Dim oSubMenu As ToolStripMenuItem = CType(oMenu.DropDownItems("mnuScale"), ToolStripMenuItem)
            Dim oMenuChild As ToolStripMenuItem
            For Each oMenuChild In oSubMenu.DropDownItems
                If oMenuChild.Name = name Then
                    oMenuChild.Checked = True
                Else
                    oMenuChild.Checked = False
                End If
            Next

            ' The item Name is stored as it is, for example "auto", "2.5" or "40".
            ' UpdateScaleFactor receives that same text to rescale the preview.
            My.Settings.Scale = name

            UpdateScaleFactor(name)

        Catch ex As Exception
            Logger.Write("Could not locate and update scale menu '" + name + "'", Logger.LEVEL.ERROR)
        End Try

    End Sub
    Private Sub MenuSymbolMargin(ByVal sender As Object, ByVal e As EventArgs)
        Dim oSender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim name As String = oSender.Name

        Try
            Dim oMenu As ToolStripMenuItem = CType(Me.MainMenuStrip.Items("mnuSettings"), ToolStripMenuItem)
            Dim oSubMenu As ToolStripMenuItem = CType(oMenu.DropDownItems("mnuSymbolMargin"), ToolStripMenuItem)
            Dim oMenuChild As ToolStripMenuItem
            For Each oMenuChild In oSubMenu.DropDownItems
                If oMenuChild.Name = name Then
                    oMenuChild.Checked = True
                Else
                    oMenuChild.Checked = False
                End If
            Next

            ' CInt parses the item Name. A Name that is not a number throws, and the exception is
            ' logged below. By then the check mark has already moved, while SymbolMargin keeps its
            ' old value.
            My.Settings.SymbolMargin = CInt(name)

            RefreshDisplay()

        Catch ex As Exception
            Logger.Write("Could not locate and update symbolmargin menu '" + name + "'", Logger.LEVEL.ERROR)
        End Try

    End Sub
    Private Sub MenuFontSize(ByVal sender As Object, ByVal e As EventArgs)
        Dim oSender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim name As String = oSender.Name

        Try
            Dim oMenu As ToolStripMenuItem = CType(Me.MainMenuStrip.Items("mnuSettings"), ToolStripMenuItem)
            Dim oSubMenu As ToolStripMenuItem = CType(oMenu.DropDownItems("mnuFontSize"), ToolStripMenuItem)
            Dim oMenuChild As ToolStripMenuItem
            For Each oMenuChild In oSubMenu.DropDownItems
                If oMenuChild.Name = name Then
                    oMenuChild.Checked = True
                Else
                    oMenuChild.Checked = False
                End If
            Next

            My.Settings.FontSize = CInt(name)
            ' The size is handed to SVGHandler as well as saved, so the redraw that follows uses
            ' it.
            SVGHandler.FontSize = CInt(name)
            RefreshDisplay()

        Catch ex As Exception
            Logger.Write("Could not locate and update symbolmargin menu '" + name + "'", Logger.LEVEL.ERROR)
        End Try

    End Sub
    Private Sub MenuTextFactor(ByVal sender As Object, ByVal e As EventArgs)
        Dim oSender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim name As String = oSender.Name

        Try
            Dim oMenu As ToolStripMenuItem = CType(Me.MainMenuStrip.Items("mnuSettings"), ToolStripMenuItem)
            Dim oSubMenu As ToolStripMenuItem = CType(oMenu.DropDownItems("mnuTextFactor"), ToolStripMenuItem)
            Dim oMenuChild As ToolStripMenuItem
            For Each oMenuChild In oSubMenu.DropDownItems
                If oMenuChild.Name = name Then
                    oMenuChild.Checked = True
                Else
                    oMenuChild.Checked = False
                End If
            Next

            ' CDbl parses with the current culture, so the item Name has to use that culture's
            ' decimal separator, for example "1,5" rather than "1.5" under a German culture.
            My.Settings.TextFactor = CDbl(name)

            RefreshDisplay()

        Catch ex As Exception
            Logger.Write("Could not locate and update symbolmargin menu '" + name + "'", Logger.LEVEL.ERROR)
        End Try

    End Sub
    Private Sub MenuTextLengthFactor(ByVal sender As Object, ByVal e As EventArgs)
        Dim oSender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim name As String = oSender.Name

        Try
            Dim oMenu As ToolStripMenuItem = CType(Me.MainMenuStrip.Items("mnuSettings"), ToolStripMenuItem)
            Dim oSubMenu As ToolStripMenuItem = CType(oMenu.DropDownItems("mnuTextLengthFactor"), ToolStripMenuItem)
            Dim oMenuChild As ToolStripMenuItem
            For Each oMenuChild In oSubMenu.DropDownItems
                If oMenuChild.Name = name Then
                    oMenuChild.Checked = True
                Else
                    oMenuChild.Checked = False
                End If
            Next

            ' Same parsing rule as the text factor. A failed conversion leaves TextLengthFactor
            ' unchanged and is only logged.
            My.Settings.TextLengthFactor = CDbl(name)

            RefreshDisplay()

        Catch ex As Exception
            Logger.Write("Could not locate and update symbolmargin menu '" + name + "'", Logger.LEVEL.ERROR)
        End Try

    End Sub
    Private Sub MenuDateFormat(ByVal sender As Object, ByVal e As EventArgs)
        Dim oSender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim name As String = oSender.Name

        Try
            Dim oMenu As ToolStripMenuItem = CType(Me.MainMenuStrip.Items("mnuSettings"), ToolStripMenuItem)
            Dim oSubMenu As ToolStripMenuItem = CType(oMenu.DropDownItems("mnuDateFormat"), ToolStripMenuItem)
            Dim oMenuChild As ToolStripMenuItem
            For Each oMenuChild In oSubMenu.DropDownItems
                If oMenuChild.Name = name Then
                    oMenuChild.Checked = True
                Else
                    oMenuChild.Checked = False
                End If
            Next

            ' Only the setting changes. Nothing is redrawn, and existing field text is not
            ' reformatted.
            My.Settings.DateFormat = name
        Catch ex As Exception
            Logger.Write("Could not locate and update date format menu '" + name + "'", Logger.LEVEL.ERROR)
        End Try

    End Sub

    Private Sub MenuHelp(ByVal sender As Object, ByVal e As EventArgs)
        ' HelpNamespace is non-empty only when UpdateHelpLocation found the file for the current
        ' language or the German one.
        If Not String.IsNullOrEmpty(myHelpProvider.HelpNamespace) Then
            Help.ShowHelp(Me, myHelpProvider.HelpNamespace)
        Else
            ' The path logged is the one for the current language, even when the German fallback
            ' was also missing.
            Dim helpFile As String = (DataFolder + My.Settings.HelpBaseName + LanguageHandler.language + HELP_EXTENSION)
            Logger.Write("Could not open help file '" + helpFile + "'", Logger.LEVEL.WARNING)
            MessageBox.Show("No help file available", "Sorry", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub


#End Region
End Class
