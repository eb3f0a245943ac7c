''' <summary>
''' The symbol editor: choices, search, colours, scale, preview settings, dates and New, and the
''' rules they rest on.
''' </summary>
<Collection("ui")>
Public Class SymbolEditorTests

    ''' <summary>
    ''' Every drawing test goes through here on the one shared main window, so the Cancel click
    ''' first puts the symbol tab back to its New state (Badges, Kreis, empty texts and colours,
    ''' centred text). That keeps choices from earlier tests out of the result. After the set-up
    ''' step, Refresh writes the SVG to TempSVGPath, which is read back on the UI thread before
    ''' Invoke returns.
    ''' </summary>
    Private Shared Function Draw(setUp As Action(Of frmMain)) As String
        Return Ui.Run(Function()
                          Dim f = Ui.Form
                          f.tabEditors.SelectedTab = f.tabSymbolEditor
                          f.btnCancel.PerformClick()
                          setUp(f)
                          f.btnRefresh.PerformClick()
                          Return File.ReadAllText(f.TempSVGPath)
                      End Function)
    End Function

    <Fact>
    Public Sub BuildsTheChosenSymbolWithHierarchyStaffAndTexts()
        Dim svg = Draw(Sub(f)
                           Ui.Choose(f.cmboType, "Armee95")
                           Ui.Choose(f.cmboSymbol, "Panzer")
                           Ui.Choose(f.cmboHierarchy, "Kompanie")
                           f.chkStab.Checked = True
                           f.txtD.Text = "(+)"
                           f.txtE.Text = "CH"
                           f.txtF.Text = "F1"
                           f.txtG.Text = "G1"
                           f.txtH.Text = "H1"
                           f.txtJ.Text = "J1"
                           f.txtK.Text = "K1"
                           f.rdoLeft.Checked = True
                       End Sub)
        ' The chosen symbol and hierarchy each appear as a group whose id is the chosen item's id,
        ' so the choice is checked by id and not by list position.
        Assert.Contains("<g id=""Panzer""", svg)
        Assert.Contains("<g id=""Kompanie""", svg)
        Assert.Contains("M1 50 L1 60", svg)
        ' Text in the D field is written with its punctuation as numeric character references, so
        ' "(+)" appears as the three references for its characters.
        Assert.Contains(">&#40;&#43;&#41;</text>", svg)
        For Each expected In {"CH", "F1", "G1", "H1", "J1"}
            Assert.Contains(" class=""fnt0"">" & expected & "</text>", svg)
        Next
        ' Choosing rdoLeft makes the K text start-anchored, while the other fields keep the plain
        ' class attribute checked in the loop above.
        Assert.Contains("text-anchor=""start"" class=""fnt0"">K1</text>", svg)
        ' The line gathers every choice in order. In it the "+" of the D field appears as the URL
        ' escape %2b, while the other texts appear as typed.
        Assert.Contains("Armee95_Truppen Panzer Kompanie -1 (%2b) CH F1 G1 H1 J1 K1", svg)
    End Sub

    <Fact>
    Public Sub PlannedDrawsTheDashedBorderAndStaff()
        Dim svg = Draw(Sub(f)
                           Ui.Choose(f.cmboType, "Armee95")
                           f.chkStab.Checked = True
                           f.chkDotted.Checked = True
                       End Sub)
        ' The planned check adds two dash patterns, 4,3 and 2,2. Both must be present, so the
        ' dashed border and the dashed staff are drawn separately.
        Assert.Contains("stroke-dasharray=""4,3""", svg)
        Assert.Contains("stroke-dasharray=""2,2""", svg)
    End Sub

    <Fact>
    Public Sub CamouflageSwapsToTheTarnFileOfABadgesForm()
        ' Badges is already the type after the Cancel reset, but choosing it again keeps the test
        ' independent of that default.
        Dim plain = Draw(Sub(f) Ui.Choose(f.cmboType, "Badges"))
        Dim tarn = Draw(Sub(f)
                            Ui.Choose(f.cmboType, "Badges")
                            f.chkTarn.Checked = True
                        End Sub)
        Assert.Contains("#c00000", plain)
        Assert.Contains("#556b2f", tarn)
        ' Badges offers a single form, so the camouflage swap cannot rely on a second entry in
        ' cmboForm.
        Assert.Equal(1, Ui.Run(Function() Ui.Form.cmboForm.Items.Count))
    End Sub

    <Fact>
    Public Sub HierarchyElementsAndSymbolsAreSplitAtTheEndMarker()
        Dim lists = Ui.Run(Function()
                               Dim f = Ui.Form
                               f.tabEditors.SelectedTab = f.tabSymbolEditor
                               Ui.Choose(f.cmboType, "Armee95")
                               Return {f.cmboHierarchy.Items.Cast(Of ComboItem).Select(Function(i) i.id).ToList(),
                                       f.cmboSymbol.Items.Cast(Of ComboItem).Select(Function(i) i.id).ToList()}
                           End Function)
        ' The hierarchy list must match exactly and in order, starting with an entry whose id is
        ' empty. The symbol list holds only the three symbols, so no item lands in both lists.
        Assert.Equal({"", "Trupp", "Gruppe", "Zug", "Kompanie", "Bataillon", "Regiment", "Brigade", "Division", "Armeekorps", "Armee"}, lists(0))
        Assert.Equal({"Artillerie", "Infanterie", "Panzer"}, lists(1))
    End Sub

    <Fact>
    Public Sub TextBoxesShowOnlyForListedForms()
        Dim shown = Ui.Run(Function()
                               Dim f = Ui.Form
                               f.tabEditors.SelectedTab = f.tabSymbolEditor
                               Ui.Choose(f.cmboType, "Armee95")
                               ' Visibility under Armee95 is recorded before the switch, because
                               ' the same controls are read again after Badges is chosen.
                               Dim armee = f.txtG.Visible AndAlso f.cmboHierarchy.Visible
                               Ui.Choose(f.cmboType, "Badges")
                               Return {armee, f.txtG.Visible, f.cmboHierarchy.Visible, f.chkTarn.Visible}
                           End Function)
        ' Armee95 shows txtG and the hierarchy list. Badges hides both and shows the camouflage
        ' box.
        Assert.Equal({True, False, False, True}, shown)
    End Sub

    <Fact>
    Public Sub FreeColoursRecolourAndFillAndResetClearsThem()
        Dim svg = Draw(Sub(f)
                           Ui.Choose(f.cmboType, "Armee95")
                           f.GeometryHandler.ForeColor = "#FF0000"
                           f.GeometryHandler.BackColor = "#00FF00"
                       End Sub)
        Assert.Contains("stroke=""#FF0000""", svg)
        ' No #0000ff stroke may remain, which shows the free fore colour replaces that stroke and
        ' is not added beside it.
        Assert.DoesNotContain("stroke=""#0000ff""", svg)
        Assert.Contains("fill=""#00FF00""", svg)
        ' No Draw here: Armee95 and the free colours from the step above are still set. The reset
        ' button writes the SVG itself, since the file is read right after the click.
        Dim reset = Ui.Run(Function()
                               Ui.Form.btnResetColor.PerformClick()
                               Return File.ReadAllText(Ui.Form.TempSVGPath)
                           End Function)
        Assert.DoesNotContain("#FF0000", reset)
        Assert.DoesNotContain("#00FF00", reset)
    End Sub

    <Fact>
    Public Sub ABackColourEqualToTheForeColourIsRefused()
        Dim svg = Draw(Sub(f)
                           Ui.Choose(f.cmboType, "Armee95")
                           f.GeometryHandler.ForeColor = "#FF0000"
                           f.GeometryHandler.BackColor = "#FF0000"
                       End Sub)
        ' A back colour equal to the fore colour is dropped. The 35-high shape then keeps no fill,
        ' and the handler reads back an empty BackColor.
        Assert.Contains("height=""35"" fill=""none"" stroke=""none""", svg)
        Assert.Equal("", Ui.Run(Function() Ui.Form.GeometryHandler.BackColor))
    End Sub

    <Fact>
    Public Sub TheBlackTypeRecoloursItsBlackStrokes()
        Dim svg = Draw(Sub(f)
                           Ui.Choose(f.cmboType, "Verkehr")
                           f.GeometryHandler.ForeColor = "#123456"
                       End Sub)
        ' Under Verkehr the #000000 strokes take the free fore colour and none are left behind.
        Assert.Contains("stroke=""#123456""", svg)
        Assert.DoesNotContain("stroke=""#000000""", svg)
    End Sub

    <Fact>
    Public Sub EachEditorShowsItsOwnScaleAndMarginFields()
        Dim found = Ui.Run(Function()
                               Dim f = Ui.Form
                               f.tabEditors.SelectedTab = f.tabRegl5200203
                               ' ClickedAt probes two pixels inside each control's corner and
                               ' skips invisible children. Getting the control itself back means
                               ' no visible control of the other editor covers it on that tab.
                               Dim formation = {Ui.ClickedAt(f.scaleBar03), Ui.ClickedAt(f.txtFactor03), Ui.ClickedAt(f.nmrAddForm03)}
                               f.tabEditors.SelectedTab = f.tabSymbolEditor
                               Return formation.Concat({Ui.ClickedAt(f.scaleBar), Ui.ClickedAt(f.txtFactor), Ui.ClickedAt(f.nmrSymbolMargin)}).ToArray()
                           End Function)
        Dim main = Ui.Form
        ' The comparison is by reference, so each tab must expose its own instances and not one
        ' control moved between tabs.
        Assert.Equal(New Control() {main.scaleBar03, main.txtFactor03, main.nmrAddForm03, main.scaleBar, main.txtFactor, main.nmrSymbolMargin}, found)
    End Sub

    <Fact>
    Public Sub ASymbolKeepsItsColourAndButtonsAfterTheFormationTab()
        Dim svg = Draw(Sub(f)
                           Ui.Choose(f.cmboType, "Armee95")
                           ' A structure chosen on the formation tab must not carry its colours or
                           ' button state into the symbol tab once the symbol tab is selected
                           ' again.
                           f.tabEditors.SelectedTab = f.tabRegl5200203
                           Ui.Choose(f.cmboStructure03, "ChemischerAufbau")
                           f.tabEditors.SelectedTab = f.tabSymbolEditor
                           f.GeometryHandler.ForeColor = "#FF0000"
                       End Sub)
        Assert.DoesNotContain("stroke=""#0000ff""", svg)
        Assert.True(Ui.Run(Function() Ui.Form.btnChangeForeColor.Visible))
        ' Only visiting the formation tab and coming back, after the Cancel reset, must still give
        ' the Badges style with its #c00000 fill rule.
        Dim badges = Draw(Sub(f)
                              f.tabEditors.SelectedTab = f.tabRegl5200203
                              f.tabEditors.SelectedTab = f.tabSymbolEditor
                          End Sub)
        Assert.Contains("fill:#c00000}", badges)
    End Sub

    <Fact>
    Public Sub ManualScaleFollowsTheFactorTextAndCapsItAt200()
        ' The warning dialog is modal, so AnswerDialogs closes it from a timer while the Enter
        ' step is still running. Each closed dialog is returned as its title and its controls'
        ' texts.
        Dim dialogs = Ui.AnswerDialogs(Sub()
                                           Dim f = Ui.Form
                                           f.tabEditors.SelectedTab = f.tabSymbolEditor
                                           f.chkAutomaticScale.Checked = False
                                           f.txtFactor.Text = "350"
                                           Ui.KeyUp(f.txtFactor, Keys.Enter)
                                       End Sub)
        Assert.Equal({"SymTaZ warning: OK"}, dialogs)
        ' 350 is over the limit, so the factor is capped at 200. The bar holds the factor times
        ' 100, so 200 gives 20000, and the SVG is written with scale(200).
        Assert.Equal(20000, Ui.Run(Function() Ui.Form.scaleBar.Value))
        Assert.Contains("scale(200)", Ui.WrittenSvg())
        Dim refused = Ui.Run(Function()
                                 Dim key As New KeyEventArgs(Keys.A)
                                 Ui.Raise(Ui.Form.txtFactor, GetType(Control), "OnKeyDown", key)
                                 Dim digit As New KeyEventArgs(Keys.D5)
                                 Ui.Raise(Ui.Form.txtFactor, GetType(Control), "OnKeyDown", digit)
                                 ' A key press of A is suppressed while a digit passes. Emptying
                                 ' the text and pressing Enter then leaves 200.00, the current
                                 ' factor with two decimals.
                                 Ui.Form.txtFactor.Text = ""
                                 Ui.KeyUp(Ui.Form.txtFactor, Keys.Enter)
                                 Return {key.SuppressKeyPress.ToString(), digit.SuppressKeyPress.ToString(), Ui.Form.txtFactor.Text}
                             End Function)
        Assert.Equal({"True", "False", "200.00"}, refused)
        ' Automatic scale is switched back on because the form is shared with later tests.
        Ui.Run(Sub() Ui.Form.chkAutomaticScale.Checked = True)
    End Sub

    <Fact>
    Public Sub BothEditorsWriteSvgNumbersWithAPointUnderACommaCulture()
        Dim svgs = Ui.Run(Function()
                              Dim f = Ui.Form
                              Dim culture = Thread.CurrentThread.CurrentCulture
                              ' de-DE writes decimals with a comma. The regex below demands a
                              ' point between digits, so numbers must be formatted independently
                              ' of the thread culture.
                              Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                              Try
                                  f.tabEditors.SelectedTab = f.tabSymbolEditor
                                  Ui.Choose(f.cmboType, "Armee95")
                                  f.btnRefresh.PerformClick()
                                  Dim symbol = File.ReadAllText(f.TempSVGPath)
                                  f.tabEditors.SelectedTab = f.tabRegl5200203
                                  f.btnRefresh.PerformClick()
                                  Return {symbol, File.ReadAllText(f.TempSVGPath)}
                              Finally
                                  ' The culture is restored in Finally so a failed step cannot
                                  ' leave the shared UI thread formatting numbers with commas.
                                  Thread.CurrentThread.CurrentCulture = culture
                              End Try
                          End Function)
        For Each svg In svgs
            Assert.Matches("scale\(\d+\.\d+\) translate\(-?[\d.]+,", svg)
        Next
        ' The second SVG comes from the formation editor. Its fractional font size must also use a
        ' point.
        Assert.Contains("font-size:27.5px", svgs(1))
    End Sub

    <Fact>
    Public Sub ScaleMenuSetsAndSavesTheFactor()
        Dim svg = Ui.Run(Function()
                             Dim f = Ui.Form
                             f.tabEditors.SelectedTab = f.tabSymbolEditor
                             ' The menu item redraws at once, since the SVG is read right after
                             ' the click without Refresh.
                             Ui.MenuItem("mnuSettings", "mnuScale", "3").PerformClick()
                             Return File.ReadAllText(f.TempSVGPath)
                         End Function)
        Assert.Contains("scale(3)", svg)
        ' Choosing a fixed scale saves it in the settings as "3", shows 3.00 in the factor box and
        ' clears automatic scale.
        Assert.Equal({"3", "3.00", "False"}, Ui.Run(Function() {SymTaZ.My.MySettings.Default.Scale, Ui.Form.txtFactor.Text, Ui.Form.chkAutomaticScale.Checked.ToString()}))
        ' The saved setting is put back to auto so later tests and runs do not keep the fixed
        ' factor.
        Ui.Run(Sub() Ui.MenuItem("mnuSettings", "mnuScale", "auto").PerformClick())
    End Sub

    <Fact>
    Public Sub PreviewSettingsAreSavedAndDrawn()
        ' Changing the font size is both saved to the settings and used in the drawn preview, in
        ' pt.
        Dim svg = Draw(Sub(f) f.nmrFontSize.Value = 12)
        Assert.Contains("font-size:12pt", svg)
        Assert.Equal(12, Ui.Run(Function() SymTaZ.My.MySettings.Default.FontSize))
        ' Font size is restored to 10 because the value was saved.
        Ui.Run(Sub() Ui.Form.nmrFontSize.Value = 10)
    End Sub

    <Fact>
    Public Sub SearchFiltersTheSymbolsAndAllBringsThemBack()
        Dim found = Ui.Run(Function()
                               Dim f = Ui.Form
                               f.tabEditors.SelectedTab = f.tabSymbolEditor
                               Ui.Choose(f.cmboType, "Armee95")
                               ' The lower-case "panz" still finds Panzer, so the search ignores
                               ' case.
                               f.txtSearch.Text = "panz"
                               f.btnSearch.PerformClick()
                               Dim hit = String.Join(",", f.cmboSymbol.Items.Cast(Of ComboItem).Select(Function(i) i.id))
                               f.txtSearch.Text = "zzz"
                               f.btnSearch.PerformClick()
                               ' With no hit, the symbol list shows the text "nicht gefunden".
                               Dim miss = f.cmboSymbol.Text
                               f.btnAll.PerformClick()
                               ' All restores the three symbols and disables itself until the next
                               ' search.
                               Return {hit, miss, f.cmboSymbol.Items.Count.ToString(), f.btnAll.Enabled.ToString()}
                           End Function)
        Assert.Equal({"Panzer", "nicht gefunden", "3", "False"}, found)
    End Sub

    <Fact>
    Public Sub DateButtonWritesThePickedDateInTheChosenFormat()
        Dim text = Ui.Run(Function()
                              Dim f = Ui.Form
                              f.tabEditors.SelectedTab = f.tabSymbolEditor
                              Ui.Choose(f.cmboType, "Armee95")
                              ' The format is chosen before the date is picked, because the picked
                              ' date is written in whatever format is current.
                              Ui.MenuItem("mnuSettings", "mnuDateFormat", "dd.MM.yyyy").PerformClick()
                              Ui.PickDate(f.btnDate, New Date(2026, 3, 7))
                              ' The calendar that PickDate opens must be gone from the button's
                              ' parent after the pick, so the count is 0.
                              Return f.txtG.Text & "|" & f.btnDate.Parent.Controls.OfType(Of MonthCalendar).Count()
                          End Function)
        ' With dd.MM.yyyy, day and month get two digits each. In the SVG the dots appear as &#46;
        ' references, and that SVG was written by the pick itself without Refresh.
        Assert.Equal("07.03.2026|0", text)
        Assert.Contains(">07&#46;03&#46;2026</text>", Ui.WrittenSvg())
    End Sub

    <Fact>
    Public Sub NewResetsTheSymbolTab()
        Dim state = Ui.Run(Function()
                               Dim f = Ui.Form
                               f.tabEditors.SelectedTab = f.tabSymbolEditor
                               Ui.Choose(f.cmboType, "Verkehr")
                               f.txtK.Text = "frei"
                               f.GeometryHandler.ForeColor = "#123456"
                               f.rdoRight.Checked = True
                               ' Each changed value (type, text, colour, alignment) must be reset
                               ' by Cancel. That is the reset Draw depends on.
                               f.btnCancel.PerformClick()
                               Return {Utility.GetComboActualId(f.cmboType), Utility.GetComboActualId(f.cmboSymbol), f.txtK.Text, f.GeometryHandler.ForeColor, f.rdoCenter.Checked.ToString()}
                           End Function)
        ' After New, the type is Badges with symbol Kreis, the texts and fore colour are empty,
        ' and alignment is centred.
        Assert.Equal({"Badges", "Kreis", "", "", "True"}, state)
    End Sub

End Class
