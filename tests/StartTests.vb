''' <summary>
''' The start and the cartouche and person-rescue tabs: the window starts and each tab writes the SVG of
''' what was typed.
''' </summary>
<Collection("ui")>
Public Class StartTests

    <Fact>
    Public Sub WindowStartsWithMenusTabsAndAFirstDrawing()
        ' At start, the window has four top menus in this order and four tabs, and it has already
        ' written a first drawing.
        Dim menus As String = Ui.Run(Function() String.Join(",", From item As ToolStripItem In Ui.Form.MainMenuStrip.Items Select item.Name))
        Assert.Equal("mnuFile,mnuSettings,mnuMainPreview,mnuMainHelp", menus)
        Assert.Equal(4, Ui.Run(Function() Ui.Form.tabEditors.TabPages.Count))
        Assert.Contains("<svg", Ui.WrittenSvg())
    End Sub

    ''' <summary>
    ''' Selects the page and, if given, the sub-page within its own tab control. The Babs pages sit
    ''' in babsTab, which lies inside kartBabsTab, so that outer page must be selected as well. The
    ''' field is then filled, Refresh is pressed, and the SVG is read back.
    ''' </summary>
    Private Function TypeAndRefresh(page As TabPage, subPage As TabPage, field As TextBox, text As String) As String
        Return Ui.Run(Function()
                          Ui.Form.tabEditors.SelectedTab = page
                          If subPage IsNot Nothing Then
                              CType(subPage.Parent, TabControl).SelectedTab = subPage
                              If subPage.Parent Is Ui.Form.babsTab Then Ui.Form.kartTabEditor.SelectedTab = Ui.Form.kartBabsTab
                          End If
                          field.Text = text
                          Ui.Form.btnRefresh.PerformClick()
                          Return File.ReadAllText(Ui.Form.TempSVGPath)
                      End Function)
    End Function

    <Fact>
    Public Sub MilitaryCartoucheWritesWhatWasTyped()
        Dim f = Ui.Form
        Dim svg = TypeAndRefresh(f.tabKartuschenEditor, f.kartMilTab, f.txtKursBezeichnung, "Stabskurs7")
        Assert.Contains(">Stabskurs7<", svg)
        ' The Click event is raised through OnClick by reflection and must fire exactly once.
        Dim clicks = Ui.Run(Function()
                                Dim count = 0
                                AddHandler f.txtKursBezeichnung.Click, Sub() count += 1
                                Ui.Raise(f.txtKursBezeichnung, GetType(Control), "OnClick", EventArgs.Empty)
                                Return count
                            End Function)
        Assert.Equal(1, clicks)
        ' The cartouche SVG carries the Kartuschen ID.
        Assert.Contains(SymTaZ.Kartuschen.ID, svg)
    End Sub

    <Fact>
    Public Sub EachBabsPageWritesItsOwnSvg()
        Dim f = Ui.Form
        ' Each Babs page writes only its own fields: the Diverse drawing holds no Nachrichten
        ' text.
        Assert.Contains(">FuehrungX<", TypeAndRefresh(f.tabKartuschenEditor, f.babsFuehrungsTab, f.txtStabBabsFuehrung, "FuehrungX"))
        Assert.Contains(">NachrichtenX<", TypeAndRefresh(f.tabKartuschenEditor, f.babsNachrichtenTab, f.txtStabBabsNachrichten, "NachrichtenX"))
        ' The field itself must be the control found at its own position, not something lying over
        ' it.
        Assert.Same(f.txtStabBabsNachrichten, Ui.Run(Function() Ui.ClickedAt(f.txtStabBabsNachrichten)))
        Dim diverse = TypeAndRefresh(f.tabKartuschenEditor, f.babsDiverseTab, f.txtStabBabsDiv, "DiverseX")
        Assert.Same(f.txtStabBabsDiv, Ui.Run(Function() Ui.ClickedAt(f.txtStabBabsDiv)))
        Assert.Contains(">DiverseX<", diverse)
        Assert.DoesNotContain("NachrichtenX", diverse)
    End Sub

    <Fact>
    Public Sub PersonRescueOverviewWritesWhatWasTyped()
        Dim f = Ui.Form
        ' The person-rescue tab has no sub-page, so Nothing is passed.
        Assert.Contains(">42<", TypeAndRefresh(f.tabPersBergUebersicht, Nothing, f.txtPersTote, "42"))
    End Sub

    <Fact>
    Public Sub NewOnTheCartoucheTabClearsItsFields()
        Dim f = Ui.Form
        ' New on the cartouche tab empties the typed field and redraws without it.
        TypeAndRefresh(f.tabKartuschenEditor, f.kartMilTab, f.txtDeckName, "Tarnname9")
        Dim svg = Ui.Run(Function()
                             f.btnCancel.PerformClick()
                             Return File.ReadAllText(f.TempSVGPath)
                         End Function)
        Assert.Equal("", Ui.Run(Function() f.txtDeckName.Text))
        Assert.DoesNotContain("Tarnname9", svg)
    End Sub

    <Fact>
    Public Sub TypingPauseRedrawsOnce()
        Dim f = Ui.Form
        ' The temp file is deleted first, so its reappearance shows a new write. Two key releases
        ' alone write nothing at once.
        Dim path As String = Ui.Run(Function()
                                        f.tabEditors.SelectedTab = f.tabKartuschenEditor
                                        f.kartTabEditor.SelectedTab = f.kartMilTab
                                        File.Delete(f.TempSVGPath)
                                        f.txtOrtDatum.Text = "Bern1"
                                        Ui.KeyUp(f.txtOrtDatum, Keys.D1)
                                        Ui.KeyUp(f.txtOrtDatum, Keys.D2)
                                        Return f.TempSVGPath
                                    End Function)
        Assert.False(File.Exists(path))
        ' After the typing pause, the drawing is written once with the typed text. Another pause
        ' brings no second write, so its write time stays the same.
        Threading.Thread.Sleep(1500)
        Assert.Contains(">Bern1<", File.ReadAllText(path))
        Dim written As Date = File.GetLastWriteTimeUtc(path)
        Threading.Thread.Sleep(1500)
        Assert.Equal(written, File.GetLastWriteTimeUtc(path))
    End Sub

    <Fact>
    Public Sub ResizingRefitsThePreviewAndRedraws()
        ' The end of a resize refits the preview control to the background rectangle's width minus
        ' twice SVGPreviewMargin and redraws. Going back to the old size brings back the same SVG
        ' as before.
        Dim result = Ui.Run(Function()
                                Dim f = Ui.Form
                                f.tabEditors.SelectedTab = f.tabSymbolEditor
                                Dim before = File.ReadAllText(f.TempSVGPath)
                                Dim size = f.Size
                                f.Size = New System.Drawing.Size(size.Width + 200, size.Height + 100)
                                Ui.Raise(f, GetType(Form), "OnResizeEnd", EventArgs.Empty)
                                Dim resized = File.ReadAllText(f.TempSVGPath)
                                Dim fitted = SymTaZ.SVGPreview.SVGControl.Width = f.RectangleBackground.Width - 2 * SymTaZ.My.MySettings.Default.SVGPreviewMargin
                                f.Size = size
                                Ui.Raise(f, GetType(Form), "OnResizeEnd", EventArgs.Empty)
                                Return {before = resized, fitted, before = File.ReadAllText(f.TempSVGPath)}
                            End Function)
        Assert.Equal({False, True, True}, result)
    End Sub

End Class
