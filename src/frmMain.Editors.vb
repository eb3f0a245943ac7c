' Handles the main form's editor tabs: a basic symbol editor, an extended editor whose controls
' end in "03", a title-block tab and a casualty-overview tab, plus scale, date, colour, export and
' drag controls. Handlers that load geometry save ReadyToDisplay, clear it, load, restore the
' saved value and then call RefreshDisplay once. Setting a combo's SelectedIndex from code
' cascades: structure → structure group → form 03, and each nested handler saves and restores the
' flag the same way. The scale factor lives twice, as text (factor) and as a track bar (factor ×
' 100); UpdateScaleBar and UpdateTxtFactor pick which pair to write from the selected tab. A
' single pop-up calendar is shared through the calendar and dateTextBox fields.
Imports System.Threading
Imports System.Globalization

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Event handler for structure change inside combobox
    ''' </summary>
    ''' <param name="sender">source object of event</param>
    ''' <param name="e">System.EventArgs event arguments</param>
    ''' <remarks></remarks>
    Private Sub cmboForm_SelectedIndexChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles cmboForm.SelectedIndexChanged
        ' Saved so the flag is put back exactly as it was; if an outer handler had already cleared
        ' it, it stays cleared after this one returns.
        Dim isReady As Boolean = ReadyToDisplay
        ReadyToDisplay = False
        'get the selected file path
        Dim sPath As String = DirectCast(cmboForm.SelectedItem, ComboItem).Value
        'Get TARN Sysmbole? only 52
        If (GeometryHandler.WithTarnCheckBox And chkTarn.Checked) Then
            ' Builds the variant path by inserting TARN_SUFFIX before the extension, e.g.
            ' "C:\sym\a.svg" gives index at the last '.', suffix ".svg" and "C:\sym\a" &
            ' TARN_SUFFIX & ".svg". The path must contain a '.', since LastIndexOf returns -1
            ' otherwise and Substring(-1) throws.
            Dim index As Integer = sPath.LastIndexOf(".")
            Dim suffix As String = sPath.Substring(index)
            Dim TarnPath As String = sPath.Remove(index) & TARN_SUFFIX & suffix
            ' When the variant file does not exist the plain path is kept, so the checkbox never
            ' makes loading fail.
            If (IO.File.Exists(TarnPath)) Then
                sPath = TarnPath
            End If
        End If
        ' Loaded while the flag is cleared; the flag is restored before the single redraw, and the
        ' overview window is refreshed only after that redraw.
        GeometryHandler.LoadGeometry(sPath)
        ReadyToDisplay = isReady
        RefreshDisplay()
        'MODIFICATION-START(30.04.09, 12:00): update der Übersicht.
        frmSymOverview.refreshfrmSymOverview()
        'MODIFICATION-END
    End Sub

    ''' <summary>
    ''' Hierarchy and symbol only change how the already loaded geometry is drawn, so a redraw is
    ''' enough.
    ''' </summary>
    Private Sub cmboHierarchy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmboHierarchy.SelectedIndexChanged
        RefreshDisplay()
    End Sub

    Private Sub cmboSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmboSymbol.SelectedIndexChanged
        RefreshDisplay()
    End Sub

    Private Sub cmboSymbol_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmboSymbol.KeyUp
        ' Enter picks the first item whose text begins with what was typed; FindString is
        ' case-insensitive and returns -1 when nothing matches, which clears the selection.
        If e.KeyCode = Keys.Enter Then
            Dim index As Integer
            index = cmboSymbol.FindString(cmboSymbol.Text)
            cmboSymbol.SelectedIndex = index
        End If
    End Sub

    Private Sub chkStab_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStab.CheckedChanged
        RefreshDisplay()
    End Sub

    Private Sub chkDotted_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDotted.CheckedChanged
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Rerunning the form handler reloads the geometry, now with or without the variant path
    ''' depending on the new check state.
    ''' </summary>
    Private Sub chkTarn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTarn.CheckedChanged
        cmboForm_SelectedIndexChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Structure (combobox) changed => update structure group (combobox)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmboStructure_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmboStructure03.SelectedIndexChanged
        ' The flag stays cleared through the whole cascade below, because the nested group and
        ' form handlers each save the cleared value and restore it.
        Dim isReady As Boolean = ReadyToDisplay
        ReadyToDisplay = False
        ' Colours are reset before the structure group is chosen, so the group handler's Babs
        ' colour style is what the refresh below uses.
        ResetColors()

        'get the selected file path
        GeometryHandler.LoadStructuregroup(DirectCast(cmboStructure03.SelectedItem, ComboItem).Value)

        If (cmboStructureGroup03.Items.Count > 0) Then
            ' MaxDropDownItems accepts only 1 to 100, and the Count > 0 check keeps it at least 1.
            ' Setting SelectedIndex to 0 raises cmboStructureGroup_SelectedIndexChanged when the
            ' index actually changes, which loads the forms for that group.
            cmboStructureGroup03.MaxDropDownItems = cmboStructureGroup03.Items.Count
            cmboStructureGroup03.SelectedIndex = 0
        End If
        ' The selected structure's id fills txtLM: "ChemischerAufbau" gives "CML",
        ' "BiologischerAufbau" gives "BIO", any other id clears it. A structure must be selected,
        ' since DirectCast of Nothing yields Nothing and .id would throw.
        If (DirectCast(cmboStructure03.SelectedItem, ComboItem).id.Equals("ChemischerAufbau")) Then
            txtLM.Text = "CML"
        ElseIf (DirectCast(cmboStructure03.SelectedItem, ComboItem).id.Equals("BiologischerAufbau")) Then
            txtLM.Text = "BIO"
        Else
            txtLM.Text = ""
        End If
        ReadyToDisplay = isReady
        ' Runs after the flag is restored so the button image matches the structure just chosen.
        UpdateReglButton()
        RefreshDisplay()
    End Sub
    ''' <summary>
    ''' Structure group changed => refresh combobox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmboStructureGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmboStructureGroup03.SelectedIndexChanged
        ' Same flag save/clear pattern, so the form 03 handler triggered below does not leave the
        ' flag set midway.
        Dim isReady As Boolean = ReadyToDisplay
        ReadyToDisplay = False
        'get the selected file path
        GeometryHandler.LoadForm03(DirectCast(cmboStructureGroup03.SelectedItem, ComboItem).Value)
        ' LoadForm03 must leave at least one item, or index 0 throws ArgumentOutOfRangeException.
        ' The change raises cmboForm03_SelectedIndexChanged, which loads geometry and runs
        ' Colormanagement before this handler continues.
        cmboForm03.SelectedIndex = 0
        'Language
        LanguageHandler.TranslateComplexInterface()
        ' Runs after the form cascade, so any back or fore colour set on GeometryHandler by then
        ' is cleared before the optional Babs colouring is applied.
        ResetColors()
        If (GeometryHandler.WithColorstyleBabs03) Then
            ColormanagementBabs()
        End If
        ReadyToDisplay = isReady
        RefreshDisplay()
    End Sub

    Private Sub cmboForm03_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmboForm03.SelectedIndexChanged
        Dim isReady As Boolean = ReadyToDisplay
        ReadyToDisplay = False
        'get the selected file path
        Dim sPath As String = DirectCast(cmboForm03.SelectedItem, ComboItem).Value
        ' Geometry is loaded before Colormanagement so colouring works on the newly loaded form.
        GeometryHandler.LoadGeometry03(sPath)
        Colormanagement()
        ReadyToDisplay = isReady
        RefreshDisplay()
        'MODIFICATION-START(30.04.09, 12:00): update der Übersicht.
        frmSymOverview.refreshfrmSymOverview()
        'MODIFICATION-END
    End Sub
    ' hide or show the horizontal print field
    Private Sub cmboHierarchy03_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmboHierarchy03.SelectedIndexChanged
        ' Index 0 shows the field only when the loaded geometry supports a hierarchy; any other
        ' index empties and hides it, so switching back to 0 starts with an empty field.
        If (cmboHierarchy03.SelectedIndex = 0) Then
            'show horizontal
            txtMT.Visible = GeometryHandler.WithHierarchy03
        Else
            'hide horizontal
            txtMT.Text = ""
            txtMT.Visible = False
        End If
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Tactical symbol changed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmboSymbol03_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmboSymbol03.SelectedIndexChanged
        RefreshDisplay()
    End Sub

    Private Sub cmboSymbol03_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmboSymbol03.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim index As Integer
            index = cmboSymbol03.FindString(cmboSymbol03.Text)
            cmboSymbol03.SelectedIndex = index
        End If
    End Sub

    Private Sub chkStab03_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStab03.CheckedChanged
        RefreshDisplay()
    End Sub

    Private Sub chkDotted03_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDotted03.CheckedChanged
        RefreshDisplay()
    End Sub

    Private Sub chkStabFo03_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStabFo03.CheckedChanged
        RefreshDisplay()
    End Sub

    Private Sub chkLogFo03_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLogFo03.CheckedChanged
        RefreshDisplay()
    End Sub

    Private Sub nmrAddForm03_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nmrAddForm03.ValueChanged
        ' Stored as an integer setting; Convert.ToInt32 rounds a decimal half to even, e.g. 2.5
        ' becomes 2.
        My.Settings.MoreFormation = System.Convert.ToInt32(nmrAddForm03.Value)
        RefreshDisplay()
    End Sub

    Private Sub chkAutomaticScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutomaticScale.CheckedChanged
        ' One checkbox serves both editor tabs, but only the selected tab's scale bar and factor
        ' box are enabled or disabled; the other tab's controls keep their previous state.
        ' SelectedIndex is -1 when no tab is selected.
        If (tabEditors.SelectedIndex <> -1) Then
            If (tabEditors.SelectedTab.Name.Equals(tabSymbolEditor.Name)) Then

                'disable the scalebar
                scaleBar.Enabled = Not chkAutomaticScale.Checked
                'display the textbox "scale factor"
                txtFactor.Enabled = Not chkAutomaticScale.Checked
                'refresh the symbol
                RefreshDisplay()

            ElseIf (tabEditors.SelectedTab.Name.Equals(tabRegl5200203.Name)) Then

                'disable the scalebar
                scaleBar03.Enabled = Not chkAutomaticScale.Checked
                'display the textbox "scale factor"
                txtFactor03.Enabled = Not chkAutomaticScale.Checked
                'refresh the symbol
                RefreshDisplay()

            End If
        Else
            ' if no tab is selected -> don't do anything
        End If
    End Sub

    Private Sub scaleBar_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles scaleBar.KeyUp
        ' The bar holds the factor times 100, e.g. Value 150 means 1.5. Text and redraw are
        ' updated only when the parsed text differs; UpdateTxtFactor writes to the box of the
        ' selected tab.
        If (CDbl(txtFactor.Text) <> scaleBar.Value / 100) Then
            UpdateTxtFactor(scaleBar.Value / 100)
            RefreshDisplay()
        End If
    End Sub

    Private Sub scaleBar03_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles scaleBar03.KeyUp
        ' Same check for the extended tab; UpdateTxtFactor writes to txtFactor03 only while that
        ' tab is selected.
        If (CDbl(txtFactor03.Text) <> scaleBar03.Value / 100) Then
            UpdateTxtFactor(scaleBar03.Value / 100)
            RefreshDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Scalebar changed (mouse up) => update text factor and refresh symbol
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub scaleBar_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles scaleBar.MouseUp
        If (CDbl(txtFactor.Text) <> scaleBar.Value / 100) Then
            UpdateTxtFactor(scaleBar.Value / 100)
            RefreshDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Scalebar changed (mouse up) => update text factor and refresh symbol
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub scaleBar03_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles scaleBar03.MouseUp
        If (CDbl(txtFactor03.Text) <> scaleBar03.Value / 100) Then
            UpdateTxtFactor(scaleBar03.Value / 100)
            RefreshDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the typed factor: empty text is refilled from the bar, values over 200 become
    ''' 200 with a warning, and the rest is scaled by 100 into the bar, e.g. "2.5" gives 250.
    ''' </summary>
    Private Sub txtFactor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactor.KeyUp
        If (e.KeyCode = Keys.Enter) Then
            Dim oldValue As Integer = scaleBar.Value
            ' "#.00" drops a leading zero, so a bar value of 50 is written as ".50", which CDbl
            ' reads back as 0.5.
            If txtFactor.Text = "" Then txtFactor.Text = (scaleBar.Value / 100).ToString("#.00")
            If (CDbl(txtFactor.Text) > 200) Then
                txtFactor.Text = 200
                System.Windows.Forms.MessageBox.Show("Als Faktor können nur Werte von 1-200 eigegeben werden.", My.Application.Info.AssemblyName & " warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            End If
            ' Values below the bar's Minimum are raised to it inside UpdateScaleBar; there is no
            ' lower check here. CInt rounds half to even on the scaled value.
            UpdateScaleBar(CInt(CDbl(txtFactor.Text) * 100))
            ' oldValue was taken before any change, so the redraw happens only when the bar
            ' actually moved.
            If oldValue <> scaleBar.Value Then
                RefreshDisplay()
            End If
        End If
    End Sub

    Private Sub txtFactor03_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactor03.KeyUp
        If (e.KeyCode = Keys.Enter) Then
            Dim oldValue As Integer = scaleBar03.Value
            ' Same steps as the basic tab's Enter handler, applied to txtFactor03 and scaleBar03.
            If txtFactor03.Text = "" Then txtFactor03.Text = (scaleBar03.Value / 100).ToString("#.00")
            If (CDbl(txtFactor03.Text) > 200) Then
                txtFactor03.Text = 200
                System.Windows.Forms.MessageBox.Show("Als Faktor können nur Werte von 1-200 eigegeben werden.", My.Application.Info.AssemblyName & " warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            End If
            UpdateScaleBar(CInt(CDbl(txtFactor03.Text) * 100))
            If oldValue <> scaleBar03.Value Then
                RefreshDisplay()
            End If
        End If
    End Sub


    Private Sub txtFactor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactor.LostFocus
        ' Leaving the box commits the factor by the same steps as pressing Enter, so a typed value
        ' is not lost when focus moves away.
        Dim oldValue As Integer = scaleBar.Value
        If txtFactor.Text = "" Then txtFactor.Text = (scaleBar.Value / 100).ToString("#.00")
        If (CDbl(txtFactor.Text) > 200) Then
            txtFactor.Text = 200
            System.Windows.Forms.MessageBox.Show("Als Faktor können nur Werte von 1-200 eigegeben werden.", My.Application.Info.AssemblyName & " warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End If
        UpdateScaleBar(CInt(CDbl(txtFactor.Text) * 100))
        If oldValue <> scaleBar.Value Then
            RefreshDisplay()
        End If
    End Sub

    Private Sub txtFactor03_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactor03.LostFocus
        ' Same commit-on-leave steps for the extended tab.
        Dim oldValue As Integer = scaleBar03.Value
        If txtFactor03.Text = "" Then txtFactor03.Text = (scaleBar03.Value / 100).ToString("#.00")
        If (CDbl(txtFactor03.Text) > 200) Then
            txtFactor03.Text = 200
            System.Windows.Forms.MessageBox.Show("Als Faktor können nur Werte von 1-200 eigegeben werden.", My.Application.Info.AssemblyName & " warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End If
        UpdateScaleBar(CInt(CDbl(txtFactor03.Text) * 100))
        If oldValue <> scaleBar03.Value Then
            RefreshDisplay()
        End If
    End Sub


    ''' <summary>
    ''' update the scale bar to a certain value
    ''' </summary>
    ''' <param name="value">value to set scalebar to</param>
    ''' <remarks>Thread-safe on scalebar only!</remarks>
    Public Sub UpdateScaleBar(ByVal value As Integer)
        ' The target bar is chosen by the selected tab; a tab must be selected, since
        ' SelectedTab.Name would throw on Nothing, and other tabs change nothing. Values above
        ' Maximum raise Maximum instead of clamping, e.g. Maximum 1000 and value 2000 end with
        ' Maximum = Value = 2000; values below Minimum are set to Minimum.
        If (tabEditors.SelectedTab.Name.Equals(tabSymbolEditor.Name)) Then
            If value <> scaleBar.Value Then
                SyncLock p_scaleLock
                    If value > scaleBar.Maximum Then
                        scaleBar.Maximum = value
                    ElseIf value < scaleBar.Minimum Then
                        value = scaleBar.Minimum
                    End If
                    scaleBar.Value = value
                End SyncLock
            End If
        ElseIf (tabEditors.SelectedTab.Name.Equals(tabRegl5200203.Name)) Then
            ' tab for extended regulations 52002/03
            If value <> scaleBar03.Value Then
                SyncLock p_scaleLock
                    If value > scaleBar03.Maximum Then
                        scaleBar03.Maximum = value
                    ElseIf value < scaleBar03.Minimum Then
                        value = scaleBar03.Minimum
                    End If
                    scaleBar03.Value = value
                End SyncLock
            End If
        End If
    End Sub

    ''' <summary>
    ''' update the textfield to a certain value
    ''' </summary>
    ''' <param name="value">value to set textfield to</param>
    Public Sub UpdateTxtFactor(ByVal value As Double)
        ' Writes only when the numeric value differs, in "#.00" form, e.g. 2 becomes "2.00". The
        ' current text must parse with CDbl for the comparison.
        If (tabEditors.SelectedTab.Name.Equals(tabSymbolEditor.Name)) Then
            If value <> CDbl(txtFactor.Text) Then
                SyncLock p_factorLock
                    txtFactor.Text = value.ToString("#.00")
                End SyncLock
            End If
        ElseIf (tabEditors.SelectedTab.Name.Equals(tabRegl5200203.Name)) Then
            ' tab for extended regulations 52002/03
            If value <> CDbl(txtFactor03.Text) Then
                SyncLock p_factorLock
                    txtFactor03.Text = value.ToString("#.00")
                End SyncLock
            End If
        End If
    End Sub

    Private Sub txtFactor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactor.KeyDown
        ' Only keys in p_digitList reach the box; anything else is swallowed and logged.
        ' Keys.Return has the same value as Keys.Enter, so the Enter that commits the factor
        ' passes the filter.
        If (Not p_digitList.Contains(e.KeyCode)) Then
            e.Handled = True
            e.SuppressKeyPress = True
            Logger.Write("User tried to write not numeric character '" & e.KeyData.ToString & "' in '" & txtFactor.Name & "'", Logger.LEVEL.WARNING)
        End If
    End Sub

    ''' <summary>
    ''' Allowed keys for the factor box: top-row and keypad digits, both decimal-point keys, and
    ''' editing and cursor keys. The result is built through the function's own name.
    ''' </summary>
    Private Function CreateDigitList() As List(Of Keys)
        CreateDigitList = New List(Of Keys)
        CreateDigitList.Add(Keys.D0)
        CreateDigitList.Add(Keys.D1)
        CreateDigitList.Add(Keys.D2)
        CreateDigitList.Add(Keys.D3)
        CreateDigitList.Add(Keys.D4)
        CreateDigitList.Add(Keys.D5)
        CreateDigitList.Add(Keys.D6)
        CreateDigitList.Add(Keys.D7)
        CreateDigitList.Add(Keys.D8)
        CreateDigitList.Add(Keys.D9)
        CreateDigitList.Add(Keys.Decimal)
        CreateDigitList.Add(Keys.OemPeriod)
        CreateDigitList.Add(Keys.Cancel)
        CreateDigitList.Add(Keys.Clear)
        CreateDigitList.Add(Keys.Delete)
        CreateDigitList.Add(Keys.Home)
        CreateDigitList.Add(Keys.End)
        CreateDigitList.Add(Keys.Left)
        CreateDigitList.Add(Keys.Right)
        CreateDigitList.Add(Keys.Back)
        CreateDigitList.Add(Keys.Return)
        CreateDigitList.Add(Keys.NumPad0)
        CreateDigitList.Add(Keys.NumPad1)
        CreateDigitList.Add(Keys.NumPad2)
        CreateDigitList.Add(Keys.NumPad3)
        CreateDigitList.Add(Keys.NumPad4)
        CreateDigitList.Add(Keys.NumPad5)
        CreateDigitList.Add(Keys.NumPad6)
        CreateDigitList.Add(Keys.NumPad7)
        CreateDigitList.Add(Keys.NumPad8)
        CreateDigitList.Add(Keys.NumPad9)
    End Function

    ''' <summary>
    ''' "auto" only checks the automatic box; any other text must be a number. Setting Checked
    ''' raises chkAutomaticScale_CheckedChanged only when the state changes.
    ''' </summary>
    Public Sub UpdateScaleFactor(ByVal myScale As String)
        If (myScale = "auto") Then
            chkAutomaticScale.Checked = True
        Else
            chkAutomaticScale.Checked = False
            ' The text is written first and the bar is derived from that formatted text, e.g.
            ' "1.5" gives "1.50" and a bar value of 150.
            UpdateTxtFactor(CDbl(myScale))

            If (tabEditors.SelectedTab.Name.Equals(tabSymbolEditor.Name)) Then
                Dim oldValue As Integer = scaleBar.Value
                UpdateScaleBar(CInt(CDbl(txtFactor.Text) * 100))
                If oldValue <> scaleBar.Value Then
                    RefreshDisplay()
                End If

            ElseIf (tabEditors.SelectedTab.Name.Equals(tabRegl5200203.Name)) Then
                Dim oldValue As Integer = scaleBar03.Value
                UpdateScaleBar(CInt(CDbl(txtFactor03.Text) * 100))
                If oldValue <> scaleBar03.Value Then
                    RefreshDisplay()
                End If
            End If
        End If
    End Sub

#Region "Date Buttons"

    'MODIFICATION-START(12.08.09,13:00): Date-Buttons Events
    Private Sub btnDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDate.Click
        ' Without the third argument the calendar opens below and right of the button; the Babs
        ' buttons pass True to open it above and left.
        ShowCalendar(btnDate, txtG)
    End Sub


    Private Sub btnDate03_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDate03.Click
        ShowCalendar(btnDate03, txtLTedge)
    End Sub


    Private Sub btnDateUebungsDatum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateUebungsDatum.Click
        ShowCalendar(btnDateUebungsDatum, txtUebungsDatum)
    End Sub


    'MODIFICATION-START(28.03.11): Buttons BabsFuehrung
    Private Sub btnDateEreignisphaseBabsFuehrung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateEreignisphaseBabsFuehrung.Click
        ShowCalendar(btnDateEreignisphaseBabsFuehrung, txtEreignisphaseBabsFuehrung, True)
    End Sub


    Private Sub btnDateKartenfuehrungsphaseBabsFuehrung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateKartenfuehrungsphaseBabsFuehrung.Click
        ShowCalendar(btnDateKartenfuehrungsphaseBabsFuehrung, txtKartenfuehrungsphaseBabsFuehrung, True)
    End Sub


    'MODIFICATION-END

    'MODIFICATION-START(06.04.11): Buttons BabsNachrichten
    Private Sub btnDateEreigniszeitBabsNachrichten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateEreigniszeitBabsNachrichten.Click
        ShowCalendar(btnDateEreigniszeitBabsNachrichten, txtEreigniszeitBabsNachrichten, True)
    End Sub


    Private Sub btnDateKartenfuehrungZeitBabsNachrichten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateKartenfuehrungZeitBabsNachrichten.Click
        ShowCalendar(btnDateKartenfuehrungZeitBabsNachrichten, txtKartenfuehrungZeitBabsNachrichten, True)
    End Sub

    'MODIFICATION-START(12.04.11): Buttons BabsDiv
    Private Sub btnDateEditEreigniszeitBabsDiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateEditEreigniszeitBabsDiv.Click
        ShowCalendar(btnDateEditEreigniszeitBabsDiv, txtEditEreigniszeitBabsDiv, True)
    End Sub

    Private Sub btnDateAbDatumZeitBabsDiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateAbDatumZeitBabsDiv.Click
        ShowCalendar(btnDateAbDatumZeitBabsDiv, txtAbDatumZeitBabsDiv, True)
    End Sub


    Private Sub btnDateBisDatumZeitBabsDiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateBisDatumZeitBabsDiv.Click
        ShowCalendar(btnDateBisDatumZeitBabsDiv, txtBisDatumZeitBabsDiv, True)
    End Sub
    'MODIFICATION-END

    Private Sub ShowCalendar(ByVal button As System.Windows.Forms.Button, ByVal textBox As System.Windows.Forms.TextBox, Optional topLeft As Boolean = False)
        ' Only one calendar exists at a time. Clicking for the same text box again closes it;
        ' clicking for another closes it and recurses once, which then takes this first branch
        ' because RemoveCalendar set calendar to Nothing.
        If calendar Is Nothing Then

            calendar = New MonthCalendar

            If topLeft Then
                ' Coordinates are relative to the button's parent, where the calendar is added
                ' below. Above-left placement is clamped at 0, e.g. a button Top of 10 with a
                ' calendar 160 high gives Top = Max(0, -150) = 0.
                calendar.Top = Math.Max(0, button.Top - calendar.Height)
                calendar.Left = Math.Max(0, button.Left - calendar.Width + 8)
            Else
                ' Below-right placement overlaps the button's lower-right corner by 8 pixels.
                calendar.Top = Math.Max(0, button.Top + button.Height - 8)
                calendar.Left = Math.Max(0, button.Left + button.Width - 8)
            End If

            ' A single day is selectable, so SelectionRange.Start in DateSelected is the chosen
            ' day.
            calendar.MaxSelectionCount = 1

            ' versucht den Text des Textfeldes zu lesen
            ' wenn es gelingt wird der Kalender auf diesen Tag gestellt
            Dim parsedDate As New DateTime
            ' The same DateFormat setting is used for writing in DateSelected, so a date picked
            ' earlier is found again here. A Nothing provider means the current culture; when
            ' parsing fails the calendar keeps its default date.
            Dim success As Boolean = DateTime.TryParseExact(textBox.Text, My.Settings.DateFormat, Nothing, Globalization.DateTimeStyles.None, parsedDate)
            If (success) Then
                calendar.SetDate(parsedDate)
            End If

            ' BringToFront keeps the calendar above sibling controls that share the button's
            ' parent.
            button.Parent.Controls.Add(calendar)
            calendar.BringToFront()
            ' Attached here and detached in RemoveCalendar, so each calendar instance is hooked
            ' exactly once.
            AddHandler calendar.DateSelected, AddressOf DateSelected

            ' Remembers which box receives the picked date and which box the next click toggles
            ' against.
            dateTextBox = textBox

        ElseIf dateTextBox Is textBox Then
            RemoveCalendar()
        Else
            RemoveCalendar()
            ShowCalendar(button, textBox, topLeft)
        End If
    End Sub

    Private Sub DateSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim selectedDate As Date = calendar.SelectionRange.Start
        ' The picked day is formatted with the same DateFormat that ShowCalendar parses, then the
        ' calendar is closed and the symbol redrawn with the new text.
        dateTextBox.Text = selectedDate.ToString(My.Settings.DateFormat)
        RemoveCalendar()
        RefreshDisplay()
    End Sub

    Private Sub RemoveCalendar()
        ' Does nothing when no calendar is open. dateTextBox is not cleared, but ShowCalendar
        ' tests calendar Is Nothing first, so an old value there is ignored.
        If Not calendar Is Nothing Then
            calendar.Parent.Controls.Remove(calendar)
            RemoveHandler calendar.DateSelected, AddressOf DateSelected
            calendar.Dispose()
            ' Setting the field to Nothing makes the next ShowCalendar build a fresh calendar.
            calendar = Nothing
        End If
    End Sub

    'MODIFICATION-END

#End Region

    Private Sub btnPowerPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPowerPoint.Click
        ' The image is placed on the clipboard before the external program is started, so it is
        ' ready to paste. If Process.Start fails, the error is logged and the clipboard content
        ' stays.
        ImportExportHandler.CopyToClipboard()
        Try
            Process.Start("POWERPNT.EXE")
        Catch ex As Exception
            Logger.Write("Could not open PowerPoint : " & ex.Message, Logger.LEVEL.ERROR)
        End Try
    End Sub

    Private Sub btnWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWord.Click
        ' Same clipboard-then-launch sequence with a different executable; a launch failure is
        ' only logged.
        ImportExportHandler.CopyToClipboard()
        Try
            Process.Start("WINWORD.EXE")
        Catch ex As Exception
            Logger.Write("Could not open Word : " & ex.Message, Logger.LEVEL.ERROR)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshDisplay()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The flag stays cleared while many controls are reset, each of which may raise its own
        ' handler. It is set to True at the end rather than restored; an unrecognised tab throws
        ' before that point, so the flag then stays False.
        ReadyToDisplay = False
        ' Tabs are matched by reference here, while the scale methods compare tab names.
        If (tabEditors.SelectedTab Is tabRegl5200203) Then
            SetValues52() ' resets the values to the default ones
            SetChecked(e) ' and updates the listbox items
            ' then clear the textboxes
            Me.txtLTedge.Clear()
            Me.txtLT.Clear()
            Me.txtLM.Clear()
            Me.txtLB.Clear()
            Me.txtLBedge.Clear()
            Me.chkDotted03.Checked = False
            Me.chkStab03.Checked = False
            ' Index 0 makes cmboHierarchy03_SelectedIndexChanged show txtMT again according to
            ' WithHierarchy03, when the index actually changes.
            Me.cmboHierarchy03.SelectedIndex = 0
            Me.txtMT.Clear()
            Me.txtMB.Clear()
            Me.txtMunderB.Clear()
            Me.nmrVertikalFreitext03.Value = 0D
            Me.rdoCenter03.Checked = True
            Me.cmboRTedge.SelectedIndex = 0
            Me.txtRT.Clear()
            Me.txtRM.Clear()
            Me.txtRB.Clear()
            Me.txtRBedge.Clear()
            Me.cmboColorStyle03.SelectedIndex = 0
            Me.cmboColorStyleBabs03.SelectedIndex = 0
            ' Checking the box raises chkAutomaticScale_CheckedChanged when it changes, which
            ' disables the selected tab's scale bar and factor box.
            Me.chkAutomaticScale.Checked = True

        ElseIf (tabEditors.SelectedTab Is tabSymbolEditor) Then
            SetValues() ' resets the values to the default ones
            SetChecked(e) ' and updates the listbox items
            ' then clear the textboxes
            Me.txtG.Clear()
            Me.txtH.Clear()
            Me.txtJ.Clear()
            Me.txtD.SelectedIndex = 0
            Me.txtE.Clear()
            Me.txtF.Clear()
            Me.txtK.Clear()
            Me.nmrVertikalFreitext.Value = 0D
            Me.rdoCenter.Checked = True
            Me.chkDotted.Checked = False
            Me.chkStab.Checked = False
            ' Same return to automatic scaling, here for the basic tab's scale controls.
            Me.chkAutomaticScale.Checked = True

        ElseIf (tabEditors.SelectedTab Is tabKartuschenEditor) Then
            ' then clear the textboxes
            Me.txtUebungsDatum.Clear()
            Me.txtUebungsOrganisation.Clear()
            Me.txtKursBezeichnung.Clear()
            Me.cmboVertKlassifizierung1.SelectedIndex = 0
            Me.txtUebungsbezeichnung.Clear()
            Me.txtDokumentBezeichnung.Clear()
            Me.txtTruppenBezeichnung.Clear()
            Me.txtBlindZeile1.Clear()
            Me.txtDeckName.Clear()
            Me.txtBlindZeile2.Clear()
            Me.txtKartuschenUmschreibung.Clear()
            Me.txtBeilageBezeichnung.Clear()
            Me.txtMassstabBezeichnung.Clear()
            Me.txtBlindZeile3.Clear()
            Me.cmboVertKlassifizierung2.SelectedIndex = 0
            Me.txtOrtDatum.Clear()

            ' Each Babs title-block group resets its classification combo to the first entry and
            ' clears its text fields, including the date fields filled by the calendar.
            Me.cmboKlassifizierungBabsFuehrung.SelectedIndex = 0
            Me.txtStabBabsFuehrung.Clear()
            Me.txtLagezentrumBabsFuehrung.Clear()
            Me.txtUebungsnameBabsFuehrung.Clear()
            Me.txtFuehrungskarteBabsFuehrung.Clear()
            Me.txtKarteBabsFuehrung.Clear()
            Me.txtEreignisphaseBabsFuehrung.Clear()
            Me.txtKartenfuehrungsphaseBabsFuehrung.Clear()
            Me.txtKartenfuehrungBabsFuehrung.Clear()

            Me.cmboKlassifizierungBabsNachrichten.SelectedIndex = 0
            Me.txtStabBabsNachrichten.Clear()
            Me.txtLagezentrumBabsNachrichten.Clear()
            Me.txtUebungsnameBabsNachrichten.Clear()
            Me.txtNachrichtenkarteBabsNachrichten.Clear()
            Me.txtKarteBabsNachrichten.Clear()
            Me.txtEreigniszeitBabsNachrichten.Clear()
            Me.txtPhaseBabsNachrichten.Clear()
            Me.txtKartenfuehrungZeitBabsNachrichten.Clear()
            Me.txtNamenskuerzelBabsNachrichten.Clear()

            Me.cmboKlassifizierungBabsDiv.SelectedIndex = 0
            Me.txtStabBabsDiv.Clear()
            Me.txtLagezentrumBabsDiv.Clear()
            Me.txtUebungsnameBabsDiv.Clear()
            Me.txtArtBezeichnungBabsDiv.Clear()
            Me.txtKarteMasstabBabsDiv.Clear()
            Me.txtEditEreigniszeitBabsDiv.Clear()
            Me.txtAbDatumZeitBabsDiv.Clear()
            Me.txtBisDatumZeitBabsDiv.Clear()
            Me.txtNamenskuerzelBabsDiv.Clear()

        ElseIf (tabEditors.SelectedTab Is tabPersBergUebersicht) Then
            ' then clear the textboxes
            Me.txtPersVerletzte.Clear()
            Me.txtPersVermisste.Clear()
            Me.txtPersObdachlose.Clear()
            Me.txtPersEingesperrte.Clear()
            Me.txtPersTote.Clear()
        Else
            ' Any tab not handled above is treated as an error rather than left unchanged.
            Throw New Exception("unhandled tab")
        End If

        ' Colours are cleared for every handled tab before the single final redraw.
        ResetColors()
        ReadyToDisplay = True
        RefreshDisplay()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        ImportExportHandler.CopyToClipboard()
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ImportExportHandler.SaveAs()
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ImportExportHandler.ImportFile()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ImportExportHandler.Print()
    End Sub

    'Tabpage Extension Color

    Private Sub btnChangeForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeForeColor.Click
        Dim colorDialog As Windows.Forms.ColorDialog = New Windows.Forms.ColorDialog()
        ' Only OK applies a colour; the colour is stored on GeometryHandler as a string produced
        ' by Utility.ColorToString.
        If (colorDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            GeometryHandler.ForeColor = Utility.ColorToString(colorDialog.Color)
            RefreshDisplay()
        End If
    End Sub

    Private Sub btnChangeBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeBackColor.Click
        Dim colorDialog As Windows.Forms.ColorDialog = New Windows.Forms.ColorDialog()
        If (colorDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            GeometryHandler.BackColor = Utility.ColorToString(colorDialog.Color)
            RefreshDisplay()
        End If
    End Sub

    Private Sub btnResetColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetColor.Click
        ResetColors()
        RefreshDisplay()
    End Sub

    Private Sub ResetColors()
        ' Empty strings stand for "no override"; ChangeColors skips empty arguments.
        GeometryHandler.BackColor = String.Empty
        GeometryHandler.ForeColor = String.Empty
    End Sub

    Private Sub ChangeColors(ByVal BackColor As String, Optional ByVal ForeColor As String = Nothing)

        ' In Visual Basic string comparison Nothing equals "", so both tests reject the same
        ' values: a null or empty argument leaves that colour unchanged. The redraw happens even
        ' when nothing changed.
        If BackColor <> Nothing And BackColor <> "" Then
            GeometryHandler.BackColor = BackColor
        End If
        If ForeColor <> Nothing And ForeColor <> "" Then
            GeometryHandler.ForeColor = ForeColor
        End If

        RefreshDisplay()

    End Sub

    Private Sub btnDrag_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDrag.MouseDown
        ' Pressing only arms the drag; the image is built on the first mouse move after the press.
        drag = True
    End Sub

    Private Sub btnDrag_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDrag.MouseMove
        If drag Then
            Dim myImg As Bitmap = ImportExportHandler.GetImage()
            ' A failed screenshot leaves nothing to drag.
            If myImg Is Nothing Then
                drag = False
                Return
            End If

            Dim stream As New System.IO.MemoryStream

            ' A BMP file starts with a 14-byte file header; skipping it leaves the header-less
            ' bitmap that the "DeviceIndependentBitmap" format expects, e.g. a 1,000-byte BMP
            ' gives a 986-byte stream.
            myImg.Save(stream, Imaging.ImageFormat.Bmp)

            Dim dibStream As New System.IO.MemoryStream

            ' GetBuffer may return more bytes than were written, so the count comes from Length,
            ' not from the buffer size.
            dibStream.Write(stream.GetBuffer(), 14, CInt(stream.Length - 14))

            Dim dataObject As New DataObject()
            dataObject.SetData("DeviceIndependentBitmap", dibStream)

            ' DoDragDrop returns only when the drop ends; the flag is cleared afterwards so
            ' further moves do not start another drag.
            btnDrag.DoDragDrop(dataObject, DragDropEffects.Copy)
            drag = False
        End If
    End Sub

    Private Sub btnDrag_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDrag.MouseEnter
        Me.Focus()
    End Sub

    Private Sub btnDrag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDrag.Click
        ' A click without a move ends the press, so no drag starts later.
        drag = False
        MessageBox.Show(btnDrag.Text, "Drag & Drop", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub UpdateReglButton()
        If (tabEditors.SelectedTab Is tabRegl5200203) Then
            ' On the extended tab the button image depends on the structure: "ZivilerAufbau" shows
            ' the Babs image, any other id shows the 52002/03 image. The button is hidden on every
            ' other tab.
            If (DirectCast(Me.cmboStructure03.SelectedItem, ComboItem).id = "ZivilerAufbau") Then
                Me.btnRegl.Image = My.Resources.reglBabs
            Else
                Me.btnRegl.Image = My.Resources.regl5200203
            End If
            Me.btnRegl.Visible = True
        Else
            Me.btnRegl.Visible = False
        End If
    End Sub

End Class
