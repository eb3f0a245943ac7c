''' <summary>
''' The formation editor (regulation 52.002/03): search, choices, colours, dates, New and the
''' regulation button, and the rules they rest on.
''' </summary>
<Collection("ui")>
Public Class FormationEditorTests


    ''' <summary>
    ''' New on the formation tab, then the structure, group and form, then the rest of the steps.
    ''' </summary>
    Private Shared Function Draw(structureId As String, formId As String, setUp As Action(Of frmMain)) As String
        ' Runs on the UI thread through Ui.Run. Selecting the formation tab and pressing New
        ' (btnCancel) first keeps earlier tests' choices from carrying over. The structure is
        ' chosen before the form because the form list is rebuilt from the chosen structure, as
        ' the field-visibility test shows. After setUp applies the test's own choices, Refresh
        ' writes the drawing, and the SVG text is read back from TempSVGPath.
        Return Ui.Run(Function()
                          Dim f = Ui.Form
                          f.tabEditors.SelectedTab = f.tabRegl5200203
                          f.btnCancel.PerformClick()
                          Ui.Choose(f.cmboStructure03, structureId)
                          Ui.Choose(f.cmboForm03, formId)
                          setUp(f)
                          f.btnRefresh.PerformClick()
                          Return File.ReadAllText(f.TempSVGPath)
                      End Function)
    End Function

    ''' <summary>
    ''' The friendly land formation form that most tests draw. The enemy form
    ''' "MilitaerischerAufbau_Formationen_LandGegner" serves as the contrast where a rule depends on
    ''' affiliation.
    ''' </summary>
    Private Const FRIEND_FORM As String = "MilitaerischerAufbau_Formationen_LandFreund"

    <Fact>
    Public Sub BuildsTheChosenFormationWithItsTextsAtTheirPositions()
        ' Sets nearly every option of the friendly form at once, so that one drawing shows how
        ' each choice turns into its own SVG part.
        Dim svg = Draw("MilitaerischerAufbau", FRIEND_FORM, Sub(f)
                                                                Ui.Choose(f.cmboSymbol03, "Panzer")
                                                                Ui.Choose(f.cmboHierarchy03, "Kompanie")
                                                                Ui.Choose(f.cmboCondition03, "zerstoert")
                                                                f.chkStab03.Checked = True
                                                                f.chkStabFo03.Checked = True
                                                                f.chkLogFo03.Checked = True
                                                                Ui.Choose(f.cmboRTedge, "ist")
                                                                f.txtLT.Text = "LT1"
                                                                f.txtRB.Text = "RB1"
                                                                f.txtMB.Text = "MB1"
                                                                f.rdoLeft03.Checked = True
                                                                f.nmrVertikalFreitext03.Value = 5
                                                            End Sub)
        ' The chosen symbol and hierarchy are each written as a group whose id is the chosen
        ' item's id.
        Assert.Contains("<g id=""Panzer""", svg)
        Assert.Contains("<g id=""Kompanie""", svg)
        ' The destroyed condition adds two crossing diagonals from corner to corner. The condition
        ' test shows that intact leaves them out.
        Assert.Contains("M110 190 L290 70 M110 70 L290 190", svg)
        ' With all three staff and logistics boxes checked, each of these three fixed paths must
        ' appear.
        Assert.Contains("M122 180 L122 230", svg)
        Assert.Contains("M120 80 L120 40 L160 40", svg)
        Assert.Contains("M120 140 L280 140", svg)
        ' Each edge text is positioned with a text-anchor that depends on its side: left texts end
        ' at x 115, right texts start at x 285.
        Assert.Contains("<text id=""txtLT"" x=""115"" y=""105"" text-anchor=""end"" class=""fnt0"">LT1</text>", svg)
        Assert.Contains("<text id=""txtRB"" x=""285"" y=""175"" text-anchor=""start"" class=""fnt0"">RB1</text>", svg)
        ' The id chosen is "ist", but the written text is "Ist", so the drawing uses the item's
        ' shown text rather than its id.
        Assert.Contains("<text id=""cmboRTedge"" x=""285"" y=""75"" text-anchor=""start"" class=""fnt0"">Ist</text>", svg)
        Assert.Contains("<text id=""txtMB"" x=""120"" y=""220"" text-anchor=""start"" class=""fnt0"">MB1</text>", svg)
        ' txtMT is hidden for this form even though the other edge texts are filled in.
        Assert.False(Ui.Run(Function() Ui.Form.txtMT.Visible))
    End Sub

    <Fact>
    Public Sub ColourStylesFollowTheAffiliation()
        ' The same friendly form is drawn under two colour styles, and the enemy form under one,
        ' to show that the colours depend on both the style and the affiliation.
        Dim background = Draw("MilitaerischerAufbau", FRIEND_FORM, Sub(f) Ui.Choose(f.cmboColorStyle03, "hintergrundfarbe"))
        Dim lines = Draw("MilitaerischerAufbau", FRIEND_FORM, Sub(f) Ui.Choose(f.cmboColorStyle03, "linienfarbe"))
        Dim enemy = Draw("MilitaerischerAufbau", "MilitaerischerAufbau_Formationen_LandGegner", Sub(f) Ui.Choose(f.cmboColorStyle03, "hintergrundfarbe"))
        Assert.Contains("fill=""#80E0FF""", background)
        ' The line style colours the strokes and leaves no black stroke behind.
        Assert.Contains("stroke=""#00FFFF""", lines)
        Assert.DoesNotContain("stroke=""#000000""", lines)
        ' With the same background style, the enemy form brings a different colour from the
        ' friendly one.
        Assert.Contains("#FF8080", enemy)
    End Sub

    <Fact>
    Public Sub BabsColourStylesAndTheRegulationButtonFollowTheCivilStructure()
        ' Civil structures use the Babs colour combo, not the military one.
        Dim svg = Draw("ZivilerAufbau", "ZivilerAufbau_Organisationen_Formation", Sub(f) Ui.Choose(f.cmboColorStyleBabs03, "feuerwehr"))
        Assert.Contains("fill=""#ff0000""", svg)
        ' No Refresh is pressed here. Switching the structure away and back rewrites the SVG on
        ' its own, and the Babs style survives the round trip.
        Dim again = Ui.Run(Function()
                               Ui.Choose(Ui.Form.cmboStructure03, "MilitaerischerAufbau")
                               Ui.Choose(Ui.Form.cmboStructure03, "ZivilerAufbau")
                               Return File.ReadAllText(Ui.Form.TempSVGPath)
                           End Function)
        Assert.Contains("fill=""#ff0000""", again)
        Dim shown = Ui.Run(Function()
                               Dim f = Ui.Form
                               ' On the formation tab with a civil structure, the regulation
                               ' button and the Babs colour combo are shown and the military
                               ' colour combo is hidden. Leaving for the symbol editor hides the
                               ' button again.
                               Dim onTab = f.btnRegl.Visible AndAlso f.cmboColorStyleBabs03.Visible AndAlso Not f.cmboColorStyle03.Visible
                               f.tabEditors.SelectedTab = f.tabSymbolEditor
                               Return {onTab, f.btnRegl.Visible}
                           End Function)
        Assert.Equal({True, False}, shown)
    End Sub

    <Fact>
    Public Sub FreeColoursOfAFormationAndTheirReset()
        ' The "frei" style takes its colours straight from GeometryHandler's ForeColor and
        ' BackColor hex strings.
        Dim svg = Draw("MilitaerischerAufbau", FRIEND_FORM, Sub(f)
                                                                Ui.Choose(f.cmboColorStyle03, "frei")
                                                                f.GeometryHandler.ForeColor = "#123456"
                                                                f.GeometryHandler.BackColor = "#654321"
                                                            End Sub)
        Assert.Contains("stroke=""#123456""", svg)
        Assert.Contains("fill=""#654321""", svg)
        ' The reset button rewrites the drawing without the free back colour.
        Assert.DoesNotContain("#654321", Ui.Run(Function()
                                                    Ui.Form.btnResetColor.PerformClick()
                                                    Return File.ReadAllText(Ui.Form.TempSVGPath)
                                                End Function))
    End Sub

    <Fact>
    Public Sub ChemicalAndBiologicalStructuresPresetTheMiddleLeftText()
        ' Choosing a structure presets the middle-left text: "CML" for chemical and "BIO" for
        ' biological. Military comes last to show that the preset is cleared, not left standing.
        Dim presets = Ui.Run(Function()
                                 Dim f = Ui.Form
                                 f.tabEditors.SelectedTab = f.tabRegl5200203
                                 Dim texts As New List(Of String)
                                 For Each id In {"ChemischerAufbau", "BiologischerAufbau", "MilitaerischerAufbau"}
                                     Ui.Choose(f.cmboStructure03, id)
                                     texts.Add(f.txtLM.Text)
                                 Next
                                 Return texts
                             End Function)
        Assert.Equal({"CML", "BIO", ""}, presets)
    End Sub

    <Fact>
    Public Sub AdditionalFormationsAreDrawnAndShiftTheRightTexts()
        ' Two additional formations add a rectangle and move the right-top text from 285 to
        ' 318.94, a shift of 33.94. The count is also stored in the settings as MoreFormation.
        Dim svg = Draw("MilitaerischerAufbau", FRIEND_FORM, Sub(f)
                                                                f.nmrAddForm03.Value = 2
                                                                f.txtRT.Text = "RT1"
                                                            End Sub)
        Assert.Contains("<rect x=""153.94""", svg)
        Assert.Contains("<text id=""txtRT"" x=""318.94", svg)
        Assert.Equal(2, Ui.Run(Function() SymTaZ.My.MySettings.Default.MoreFormation))
        ' The enemy form keeps the right-top text at 285.
        Dim other = Draw("MilitaerischerAufbau", "MilitaerischerAufbau_Formationen_LandGegner", Sub(f) f.txtRT.Text = "RT1")
        Assert.Contains("<text id=""txtRT"" x=""285""", other)
        ' MoreFormation is a stored setting, so it is set back to 0 and later tests start without
        ' additional formations.
        Ui.Run(Sub() Ui.Form.nmrAddForm03.Value = 0)
    End Sub

    <Fact>
    Public Sub ConditionLayerIsDrawnOnlyWhenDamagedOrDestroyed()
        ' Both the damaged and destroyed conditions draw the diagonal layer. Intact draws none of
        ' it.
        Dim damaged = Draw("MilitaerischerAufbau", FRIEND_FORM, Sub(f) Ui.Choose(f.cmboCondition03, "beschaedigt"))
        Dim intact = Draw("MilitaerischerAufbau", FRIEND_FORM, Sub(f) Ui.Choose(f.cmboCondition03, "intakt"))
        Assert.Contains("d=""M110 190 L290 70""", damaged)
        Assert.DoesNotContain("M110 190 L290 70", intact)
    End Sub

    <Fact>
    Public Sub TextPositionsFallBackWhereAnAlignmentHasNone()
        ' The chemical form with right alignment puts the middle-bottom text at x 120, y 215,
        ' start-anchored, which is a fallback position.
        Dim svg = Draw("ChemischerAufbau", "ChemischerAufbau_Elemente_Formation", Sub(f)
                                                                                      f.rdoRight03.Checked = True
                                                                                      f.txtMB.Text = "MB1"
                                                                                  End Sub)
        Assert.Contains("<text id=""txtMB"" x=""120"" y=""215"" text-anchor=""start"" class=""fnt0"">MB1</text>", svg)
        ' Centre alignment puts the lower-middle text at x 200, y 215, middle-anchored.
        Dim lower = Draw("MilitaerischerAufbau", FRIEND_FORM, Sub(f)
                                                                  f.rdoCenter03.Checked = True
                                                                  f.txtMunderB.Text = "UB1"
                                                              End Sub)
        Assert.Contains("<text id=""txtMunderB"" x=""200"" y=""215"" text-anchor=""middle"" class=""fnt0"">UB1</text>", lower)
    End Sub

    <Fact>
    Public Sub FieldsShowOnlyForListedFormsAndGroupsSplitTheFileNames()
        ' The friendly form shows the middle-left text, the condition and the right-top edge
        ' choice. The enemy form hides the first two.
        Dim state = Ui.Run(Function()
                               Dim f = Ui.Form
                               f.tabEditors.SelectedTab = f.tabRegl5200203
                               Ui.Choose(f.cmboStructure03, "MilitaerischerAufbau")
                               Ui.Choose(f.cmboForm03, FRIEND_FORM)
                               Dim friendly = f.txtLM.Visible AndAlso f.cmboCondition03.Visible AndAlso f.cmboRTedge.Visible
                               Ui.Choose(f.cmboForm03, "MilitaerischerAufbau_Formationen_LandGegner")
                               Dim enemy = f.txtLM.Visible OrElse f.cmboCondition03.Visible
                               Ui.Choose(f.cmboStructure03, "ZivilerAufbau")
                               ' For the civil structure, the group id is the structure id plus
                               ' one "_"-joined segment, and the form id is the group id plus one
                               ' more. Each list holds just one item.
                               Return {friendly.ToString(), enemy.ToString(), f.cmboRTedge.Visible.ToString(),
                                       String.Join(",", f.cmboStructureGroup03.Items.Cast(Of ComboItem).Select(Function(i) i.id)),
                                       String.Join(",", f.cmboForm03.Items.Cast(Of ComboItem).Select(Function(i) i.id))}
                           End Function)
        Assert.Equal({"True", "False", "False", "ZivilerAufbau_Organisationen", "ZivilerAufbau_Organisationen_Formation"}, state)
    End Sub

    <Fact>
    Public Sub SearchAndAllOnTheFormationSymbols()
        ' The search for "infan" matches "Infanterie" regardless of case. A search with no match
        ' leaves the actual id "notfound". The All button then lists the structure's 2 items
        ' again.
        Dim found = Ui.Run(Function()
                               Dim f = Ui.Form
                               f.tabEditors.SelectedTab = f.tabRegl5200203
                               Ui.Choose(f.cmboStructure03, "MilitaerischerAufbau")
                               f.txtSearch03.Text = "infan"
                               f.btnSearch03.PerformClick()
                               Dim hit = String.Join(",", f.cmboSymbol03.Items.Cast(Of ComboItem).Select(Function(i) i.id))
                               f.txtSearch03.Text = "zzz"
                               f.btnSearch03.PerformClick()
                               Dim miss = Utility.GetComboActualId(f.cmboSymbol03)
                               f.btnAll03.PerformClick()
                               Return {hit, miss, f.cmboSymbol03.Items.Count.ToString()}
                           End Function)
        Assert.Equal({"Infanterie", "notfound", "2"}, found)
    End Sub

    <Fact>
    Public Sub DateButtonWritesIntoTheLeftTopEdge()
        ' The date format menu sets "dd.MM.yy", so the picked day is written into the left-top
        ' edge text with two-digit parts. In the SVG, each dot appears as the character reference
        ' &#46;.
        Dim text = Ui.Run(Function()
                              Dim f = Ui.Form
                              f.tabEditors.SelectedTab = f.tabRegl5200203
                              Ui.Choose(f.cmboStructure03, "MilitaerischerAufbau")
                              Ui.MenuItem("mnuSettings", "mnuDateFormat", "dd.MM.yy").PerformClick()
                              Ui.PickDate(f.btnDate03, New Date(2025, 11, 30))
                              Return f.txtLTedge.Text
                          End Function)
        Assert.Equal("30.11.25", text)
        Assert.Contains(">30&#46;11&#46;25</text>", Ui.WrittenSvg())
    End Sub

    <Fact>
    Public Sub NewResetsTheFormationTab()
        ' New resets the formation tab: the structure goes back to BiologischerAufbau, the boxes
        ' are cleared, the texts are emptied and centre alignment is selected. txtLM stays empty
        ' even though choosing BiologischerAufbau on its own presets "BIO".
        Dim state = Ui.Run(Function()
                               Dim f = Ui.Form
                               f.tabEditors.SelectedTab = f.tabRegl5200203
                               Ui.Choose(f.cmboStructure03, "MilitaerischerAufbau")
                               f.chkLogFo03.Checked = True
                               f.txtRM.Text = "RM1"
                               f.rdoRight03.Checked = True
                               f.btnCancel.PerformClick()
                               Return {Utility.GetComboActualId(f.cmboStructure03), f.chkLogFo03.Checked.ToString(), f.txtRM.Text, f.txtLM.Text, f.rdoCenter03.Checked.ToString()}
                           End Function)
        Assert.Equal({"BiologischerAufbau", "False", "", "", "True"}, state)
    End Sub

End Class
