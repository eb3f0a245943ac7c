''' <summary>
''' The languages, the overview window and the Help menu.
''' </summary>
<Collection("ui")>
Public Class LanguageHelpOverviewTests

    <Fact>
    Public Sub EachLanguageTranslatesMenusTabsLabelsListsAndHints()
        ' For each language code, the six expected texts are the File menu, the symbol editor tab,
        ' the form label, the Badges item's translation, the txtLT label and the Help item.
        Dim expected As New Dictionary(Of String, String()) From {
            {"fr", {"Fichier", "Éditeur de symboles", "Forme de base et couleur", "Insignes", "Altitude / profondeur / lieu", "Aide..."}},
            {"it", {"File", "Editor simboli", "Forma di base e colore", "Distintivi", "Altitudine / profondità / luogo", "Aiuto..."}},
            {"en", {"File", "Symbol editor", "Basic form and color", "Badges", "Altitude / Depth / Location", "Help..."}},
            {"de", {"Datei", "Symbol-Editor", "Grundform und Farbe", "Abzeichen", "Höhe / Tiefe / Ort", "Hilfe..."}}}
        For Each language In expected
            Dim texts = Ui.Run(Function()
                                   Dim f = Ui.Form
                                   f.tabEditors.SelectedTab = f.tabRegl5200203
                                   Ui.Choose(f.cmboStructure03, "MilitaerischerAufbau")
                                   ' Choosing a language from the menu retranslates the menus,
                                   ' tabs, labels, combo items and field labels at once.
                                   Ui.MenuItem("mnuSettings", "mnuLanguages", language.Key).PerformClick()
                                   Dim badges = f.cmboType.Items.Cast(Of ComboItem).First(Function(i) i.id = "Badges")
                                   Return {Ui.MenuItem("mnuFile").Text, f.tabSymbolEditor.Text, f.lblCmboForm.Text, badges.Translation, f.txtLT.Label, Ui.MenuItem("mnuMainHelp", "mnuHelp").Text}
                               End Function)
            Assert.Equal(language.Value, texts)
            ' The chosen language code is stored in the Language setting.
            Assert.Equal(language.Key, Ui.Run(Function() SymTaZ.My.MySettings.Default.Language))
        Next
    End Sub

    <Fact>
    Public Sub GroupSpecificLabelsFollowTheStructureGroup()
        ' The txtLT label depends on the structure group: civil structures show "Ort" and military
        ' ones show the full altitude, depth and location label.
        Dim labels = Ui.Run(Function()
                                Dim f = Ui.Form
                                f.tabEditors.SelectedTab = f.tabRegl5200203
                                Ui.Choose(f.cmboStructure03, "ZivilerAufbau")
                                Dim civil = f.txtLT.Label
                                Ui.Choose(f.cmboStructure03, "MilitaerischerAufbau")
                                Return {civil, f.txtLT.Label}
                            End Function)
        Assert.Equal({"Ort", "Höhe / Tiefe / Ort"}, labels)
    End Sub

    <Fact>
    Public Sub BabsPresetTextsFollowTheLanguage()
        ' The preset texts of the Babs leadership page are drawn in the chosen language. German is
        ' restored within the same run, so later tests see German texts.
        Dim svg = Ui.Run(Function()
                             Dim f = Ui.Form
                             f.tabEditors.SelectedTab = f.tabKartuschenEditor
                             f.kartTabEditor.SelectedTab = f.kartBabsTab
                             f.babsTab.SelectedTab = f.babsFuehrungsTab
                             Ui.MenuItem("mnuSettings", "mnuLanguages", "it").PerformClick()
                             f.btnRefresh.PerformClick()
                             Dim italian = File.ReadAllText(f.TempSVGPath)
                             Ui.MenuItem("mnuSettings", "mnuLanguages", "de").PerformClick()
                             Return italian
                         End Function)
        ' Both strings pass through Utility.Convert before they are looked for in the SVG.
        Assert.Contains(Utility.Convert("Carta di condotta"), svg)
        Assert.DoesNotContain(Utility.Convert("Führungskarte"), svg)
    End Sub

    <Fact>
    Public Sub TheChosenLanguageIsSavedForTheNextStart()
        ' Save followed by Reload reads the setting back from storage, so "it" must have been
        ' persisted, not just kept in memory.
        Try
            Ui.Run(Sub()
                       Ui.MenuItem("mnuSettings", "mnuLanguages", "it").PerformClick()
                       SymTaZ.My.MySettings.Default.Save()
                       SymTaZ.My.MySettings.Default.Reload()
                   End Sub)
            Assert.Equal("it", Ui.Run(Function() SymTaZ.My.MySettings.Default.Language))
        Finally
            ' Finally restores and saves German even when the assertion fails, so the next start
            ' and the following tests are not left in Italian.
            Ui.Run(Sub()
                       Ui.MenuItem("mnuSettings", "mnuLanguages", "de").PerformClick()
                       SymTaZ.My.MySettings.Default.Save()
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub OverviewShowsEverySymbolOfTheFormAndFollowsIt()
        ' The overview for the Armee95 type writes one preview SVG, at the application path joined
        ' with TempPreviewSVG, that references each symbol of the type through a use element.
        Dim file = Ui.Run(Function()
                              Dim f = Ui.Form
                              f.tabEditors.SelectedTab = f.tabSymbolEditor
                              Ui.Choose(f.cmboType, "Armee95")
                              Ui.MenuItem("mnuMainPreview", "mnuPreview").PerformClick()
                              Return Path.Combine(Utility.GetApplicationPath(), SymTaZ.My.MySettings.Default.TempPreviewSVG)
                          End Function)
        Dim armee = System.IO.File.ReadAllText(file)
        For Each id In {"Artillerie", "Infanterie", "Panzer", "Ausgezogen"}
            Assert.Contains("<use xlink:href=""#" & id & """/>", armee)
        Next
        Dim followed = Ui.Run(Function()
                                  ' Narrowing the overview window rewrites the file with different
                                  ' content. Choosing another type regenerates it with that type's
                                  ' symbols only.
                                  SymTaZ.My.MyProject.Forms.frmSymOverview.Width = 200
                                  Dim narrow = System.IO.File.ReadAllText(file)
                                  Ui.Choose(Ui.Form.cmboType, "Verkehr")
                                  Return {narrow, System.IO.File.ReadAllText(file)}
                              End Function)
        Assert.NotEqual(armee, followed(0))
        Assert.Contains("<use xlink:href=""#Vortritt""/>", followed(1))
        Assert.DoesNotContain("#Panzer", followed(1))
        Ui.Run(Sub() SymTaZ.My.MyProject.Forms.frmSymOverview.Close())
        ' Closing the overview deletes its preview file.
        Assert.False(System.IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub OverviewIsOneSvgSizedToTheWindowOnBothEditors()
        ' On both editors, the overview SVG's width attribute equals the browser width minus
        ' Explorer_Svg_Offset, in px.
        For Each page In {"tabSymbolEditor", "tabRegl5200203"}
            Dim result = Ui.Run(Function()
                                    Dim f = Ui.Form
                                    f.tabEditors.SelectedTab = f.tabEditors.TabPages(page)
                                    Ui.MenuItem("mnuMainPreview", "mnuPreview").PerformClick()
                                    Dim overview = SymTaZ.My.MyProject.Forms.frmSymOverview
                                    ' With XmlResolver set to Nothing, loading the file does not
                                    ' try to fetch any external resource the SVG refers to.
                                    Dim doc As New Xml.XmlDocument With {.XmlResolver = Nothing}
                                    doc.Load(Path.Combine(Utility.GetApplicationPath(), SymTaZ.My.MySettings.Default.TempPreviewSVG))
                                    Dim width = overview.webrSymOverview.Width - SymTaZ.My.MySettings.Default.Explorer_Svg_Offset
                                    overview.Close()
                                    Return {width & "px", doc.DocumentElement.GetAttribute("width")}
                                End Function)
            Assert.Equal(result(0), result(1))
        Next
    End Sub

    <Fact>
    Public Sub OtherTabsHaveNoOverview()
        ' The person-rescue tab has no overview, so the preview menu only shows a dialog answered
        ' with OK.
        Dim dialogs = Ui.AnswerDialogs(Sub()
                                           Ui.Form.tabEditors.SelectedTab = Ui.Form.tabPersBergUebersicht
                                           Ui.MenuItem("mnuMainPreview", "mnuPreview").PerformClick()
                                       End Sub)
        Assert.Equal({"Sorry: OK"}, dialogs)
    End Sub

    <Fact>
    Public Sub HelpSaysThereIsNoHelpFileAndAboutAndSourceShowTheirDialogs()
        ' Help shows a dialog saying there is no help file. About shows the version, and Source
        ' names the regulation PDF.
        Dim help = Ui.AnswerDialogs(Sub() Ui.MenuItem("mnuMainHelp", "mnuHelp").PerformClick())
        Assert.Equal({"Sorry: OK"}, help)
        Dim about = Ui.AnswerDialogs(Sub() Ui.MenuItem("mnuMainHelp", "mnuAbout").PerformClick())
        Assert.Contains("Version 4.0.0.0", about.Single())
        Dim source = Ui.AnswerDialogs(Sub() Ui.MenuItem("mnuMainHelp", "mnuSource").PerformClick())
        Assert.Contains("Reglement_52_002_03.pdf", source.Single())
    End Sub

    <Fact>
    Public Sub RegisterAndSupportStartAMailWhichNoProgramAnswersHere()
        ' Register and Support try to start a mail program. With none registered here, the process
        ' start fails, and its base exception is a Win32Exception.
        For Each item In {"mnuRegister", "mnuSupport"}
            Dim thrown = Record.Exception(Sub() Ui.Run(Sub() Ui.MenuItem("mnuMainHelp", item).PerformClick()))
            Assert.IsType(Of System.ComponentModel.Win32Exception)(thrown.GetBaseException())
        Next
    End Sub

End Class
