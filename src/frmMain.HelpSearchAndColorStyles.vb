' Handlers on the main form for the help menu, the preview window, the layout controls, symbol
' search and colour styles. Menu items open dialogs or build mailto links that the system mail
' client handles. Layout controls write to My.Settings and call RefreshDisplay. Search boxes
' filter or reload symbols through GeometryHandler and then refresh frmSymOverview. The two
' colour-style combo boxes map the selected style, and for one of them the selected form, to
' colour pairs passed to ChangeColors, with ReadyToDisplay held False during the change.
Imports System.Web
Imports System.Windows.Forms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the Source dialog modally, so the main form waits until it is closed.
    ''' </summary>
    Private Sub MenuSource(sender As Object, e As EventArgs)
        Source.ShowDialog()
    End Sub

    Private Sub MenuAbout(sender As Object, e As EventArgs)
        About.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds a mailto link and lets Process.Start hand it to the mail client registered with the
    ''' system.
    ''' </summary>
    Private Sub MenuRegister(sender As Object, e As EventArgs)

        Dim body As String = LanguageHandler.GetRegisterBody

        Process.Start("mailto:" & My.Settings.HelpMail & "?subject=Register " & My.Application.Info.AssemblyName & " v" & My.Application.Info.Version.ToString & " " & LanguageHandler.language & "&body=" & body)
    End Sub

    ''' <summary>
    ''' Same mailto pattern as MenuRegister, with the log file path added to the body.
    ''' </summary>
    Private Sub MenuSupport(sender As Object, e As EventArgs)
        Dim body As String = LanguageHandler.GetSupportBody

        ' The log file is expected in the application directory under the name from
        ' My.Settings.LogFile. A mail link carries no attachment, so its name goes into the body.
        Dim logFileName As String = IO.Path.Combine(My.Application.Info.DirectoryPath, My.Settings.LogFile)

        ' Only a SecurityException is caught and logged as a warning; other exceptions from
        ' Process.Start propagate to the caller.
        Try
            Process.Start("mailto:" & My.Settings.HelpMail & "?subject=Support " & My.Application.Info.AssemblyName & " v" & My.Application.Info.Version.ToString & " " & LanguageHandler.language & "&body=" & body & " " & logFileName)
        Catch ex As System.Security.SecurityException
            Logger.Write("Could not send support email (to:" & My.Settings.HelpMail & ";attachment:" & logFileName & "): " & ex.Message, Logger.LEVEL.WARNING)
        End Try
    End Sub

    ''' <summary>
    ''' A preview exists only for two tabs, matched by control name; every other tab gets an
    ''' information box.
    ''' </summary>
    Private Sub MenuPreview(sender As Object, e As EventArgs)
        ' Or evaluates both comparisons; either match opens the overview.
        If tabEditors.SelectedTab.Name.Equals(tabRegl5200203.Name) Or tabEditors.SelectedTab.Name.Equals(tabSymbolEditor.Name) Then
            ' Show makes the overview visible without blocking, and Focus brings it forward if it
            ' was already open.
            frmSymOverview.Show()
            frmSymOverview.Focus()
        Else
            MessageBox.Show("Für dieses Register steht keine Vorschau zur Verfügung.", "Sorry", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#Region "propertygrid controll elements"


    ''' <summary>
    ''' CheckedChanged fires for the button that is cleared as well as the one that is set. The
    ''' display is only redrawn once txtK holds text.
    ''' </summary>
    Private Sub rdoCenter_CheckedChanged(sender As Object, e As EventArgs) Handles rdoCenter.CheckedChanged
        If Not String.IsNullOrEmpty(txtK.Text) Then RefreshDisplay()
    End Sub

    Private Sub rdoLeft_CheckedChanged(sender As Object, e As EventArgs) Handles rdoLeft.CheckedChanged
        If Not String.IsNullOrEmpty(txtK.Text) Then RefreshDisplay()
    End Sub

    Private Sub rdoRight_CheckedChanged(sender As Object, e As EventArgs) Handles rdoRight.CheckedChanged
        If Not String.IsNullOrEmpty(txtK.Text) Then RefreshDisplay()
    End Sub
    ''' <summary>
    ''' ValueChanged can fire before the form is fully built, but the setting is written only once
    ''' p_formCreated is True. The display is refreshed in both cases.
    ''' </summary>
    Private Sub nmrSymbolMargin_ValueChanged(sender As Object, e As EventArgs) Handles nmrSymbolMargin.ValueChanged
        If p_formCreated Then My.Settings.SymbolMargin = CInt(nmrSymbolMargin.Value)
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' The font size goes both to the saved settings and to SVGHandler, so the next drawing uses it
    ''' without reading the settings back.
    ''' </summary>
    Private Sub nmrFontSize_ValueChanged(sender As Object, e As EventArgs) Handles nmrFontSize.ValueChanged
        If p_formCreated Then
            My.Settings.FontSize = CInt(nmrFontSize.Value)
            SVGHandler.FontSize = CInt(nmrFontSize.Value)
        End If
        RefreshDisplay()
    End Sub

    Private Sub nmrVerticalTextSpacing_ValueChanged(sender As Object, e As EventArgs) Handles nmrVerticalTextSpacing.ValueChanged
        If p_formCreated Then My.Settings.TextFactor = CDbl(nmrVerticalTextSpacing.Value)
        RefreshDisplay()
    End Sub

    Private Sub nmrVertikalFreitext_ValueChanged(sender As Object, e As EventArgs) Handles nmrVertikalFreitext.ValueChanged
        If p_formCreated Then My.Settings.VertikalFreitext = CDbl(nmrVertikalFreitext.Value)
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Unlike the controls around it, this value is not written to My.Settings; it only triggers a
    ''' redraw.
    ''' </summary>
    Private Sub nmrVertikalFreitext03_ValueChanged(sender As Object, e As EventArgs) Handles nmrVertikalFreitext03.ValueChanged

        RefreshDisplay()
    End Sub

    Private Sub nmrHorizontalMove_ValueChanged(sender As Object, e As EventArgs) Handles nmrHorizontalMove.ValueChanged
        If p_formCreated Then My.Settings.TextLengthFactor = CDbl(nmrHorizontalMove.Value)
        RefreshDisplay()
    End Sub

#End Region

    ''' <summary>
    ''' Enables "All" so the filter can be cleared again, runs the search, then redraws the overview
    ''' window with the result.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        btnAll.Enabled = True
        GeometryHandler.SearchSymbol(txtSearch.Text)
        frmSymOverview.refreshfrmSymOverview()
    End Sub

    ''' <summary>
    ''' Setting the text to empty raises txtSearch_TextChanged, which also disables btnSearch.
    ''' LoadSymbol then reloads the unfiltered set before the overview is redrawn.
    ''' </summary>
    Private Sub btnAll_Click(sender As Object, e As EventArgs) Handles btnAll.Click
        txtSearch.Text = ""
        btnAll.Enabled = False
        GeometryHandler.LoadSymbol()
        frmSymOverview.refreshfrmSymOverview()
    End Sub

    ''' <summary>
    ''' Search is only clickable while there is text to search for.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        btnSearch.Enabled = Not String.IsNullOrEmpty(txtSearch.Text)
    End Sub

    ''' <summary>
    ''' Enter calls the click handler directly, bypassing btnSearch.Enabled, so an empty box also
    ''' reaches SearchSymbol with "".
    ''' </summary>
    Private Sub txtSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyUp
        If e.KeyCode = Keys.Enter Then btnSearch_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Same flow as btnSearch_Click, for the 03 search box and GeometryHandler's 03 methods.
    ''' </summary>
    Private Sub btnSearch03_Click(sender As Object, e As EventArgs) Handles btnSearch03.Click
        btnAll03.Enabled = True
        GeometryHandler.SearchSymbol03(txtSearch03.Text)
        frmSymOverview.refreshfrmSymOverview()
    End Sub

    Private Sub btnAll03_Click(sender As Object, e As EventArgs) Handles btnAll03.Click
        txtSearch03.Text = ""
        btnAll03.Enabled = False
        GeometryHandler.LoadSymbol03()
        frmSymOverview.refreshfrmSymOverview()
    End Sub

    Private Sub txtSearch03_TextChanged(sender As Object, e As EventArgs) Handles txtSearch03.TextChanged
        btnSearch03.Enabled = Not String.IsNullOrEmpty(txtSearch03.Text)
    End Sub

    Private Sub txtSearch03_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSearch03.KeyUp
        ' As with txtSearch_KeyUp, Enter runs the search even when the box is empty.
        If e.KeyCode = Keys.Enter Then Call btnSearch03_Click(sender, e)
    End Sub

    ''' <summary>
    ''' When GeometryHandler.WithColorstyle03 is False the buttons and colours stay as they are, and
    ''' only the refresh at the end runs.
    ''' </summary>
    Private Sub cmboColorStyle03_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmboColorStyle03.SelectedValueChanged
        ' Saves ReadyToDisplay and holds it False while the colours are changed below, then puts
        ' the saved value back before RefreshDisplay runs.
        Dim isReady As Boolean = ReadyToDisplay
        ReadyToDisplay = False
        If GeometryHandler.WithColorstyle03 Then
            ' The "frei" style leaves colour choice to the user. Each colour button shows only if
            ' GeometryHandler allows that colour, and reset shows if either one does.
            If DirectCast(cmboColorStyle03.SelectedItem, ComboItem).id.Equals("frei") Then
                btnChangeBackColor.Visible = GeometryHandler.WithBackColor03
                btnChangeForeColor.Visible = GeometryHandler.WithForeColor03
                btnResetColor.Visible = (GeometryHandler.WithBackColor03 OrElse GeometryHandler.WithForeColor03)
            Else
                btnChangeBackColor.Visible = False
                btnChangeForeColor.Visible = False
                btnResetColor.Visible = False
                ' For every fixed style the manual buttons are hidden and the colours come from
                ' the style and form table.
                Colormanagement()
            End If
        End If
        ReadyToDisplay = isReady
        ' RefreshDisplay runs after ReadyToDisplay has been put back, so the redraw sees the
        ' caller's state, not the temporary False.
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Maps the style id in cmboColorStyle03 and the form id in cmboForm03 to a pair of colour
    ''' strings for ChangeColors. Ids outside these lists make no call, so the current colours stay
    ''' in place.
    ''' </summary>
    Sub Colormanagement()
        If cmboForm03.SelectedItem IsNot Nothing Then
            ' "schwarzWeiss" ignores the selected form and always passes the same pair.
            If DirectCast(cmboColorStyle03.SelectedItem, ComboItem).id.Equals("schwarzWeiss") Then
                ChangeColors("#FFFFFF", "#000000")
            ElseIf DirectCast(cmboColorStyle03.SelectedItem, ComboItem).id.Equals("hintergrundfarbe") Then
                ' For "hintergrundfarbe", each group of six form ids (Land, Land…Leer, Wasser,
                ' Luft, Weltraum, UnterOberflaeche) gets its own first colour, with "#000000"
                ' second. For example, "MilitaerischerAufbau_Formationen_LuftGegner" leads to
                ' ChangeColors("#FF8080", "#000000").
                If DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandFreund") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandFreundLeer") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WasserFreund") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LuftFreund") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WeltraumFreund") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_UnterOberflaecheFreund") Then
                    ChangeColors("#80E0FF", "#000000")
                ElseIf DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandGegner") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandGegnerLeer") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WasserGegner") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LuftGegner") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WeltraumGegner") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_UnterOberflaecheGegner") Then
                    ChangeColors("#FF8080", "#000000")
                ElseIf DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandNeutral") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandNeutralLeer") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WasserNeutral") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LuftNeutral") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WeltraumNeutral") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_UnterOberflaecheNeutral") Then
                    ChangeColors("#AAFFAA", "#000000")
                ElseIf DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandUnbekannt") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandUnbekanntLeer") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WasserUnbekannt") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LuftUnbekannt") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WeltraumUnbekannt") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_UnterOberflaecheUnbekannt") Then
                    ChangeColors("#FFFF80", "#000000")
                End If
            ElseIf DirectCast(cmboColorStyle03.SelectedItem, ComboItem).id.Equals("linienfarbe") Then
                ' For "linienfarbe" the same four groups of form ids are used, but the first
                ' colour is fixed at "#FFFFFF" and the second changes per group. The Gegner group
                ' passes "#FF0000".
                If DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandFreund") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandFreundLeer") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WasserFreund") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LuftFreund") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WeltraumFreund") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_UnterOberflaecheFreund") Then
                    ChangeColors("#FFFFFF", "#00FFFF")
                ElseIf DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandGegner") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandGegnerLeer") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WasserGegner") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LuftGegner") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WeltraumGegner") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_UnterOberflaecheGegner") Then
                    ChangeColors("#FFFFFF", "#FF0000")
                ElseIf DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandNeutral") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandNeutralLeer") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WasserNeutral") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LuftNeutral") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WeltraumNeutral") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_UnterOberflaecheNeutral") Then
                    ChangeColors("#FFFFFF", "#00FF00")
                ElseIf DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandUnbekannt") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandUnbekanntLeer") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WasserUnbekannt") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LuftUnbekannt") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_WeltraumUnbekannt") Or DirectCast(cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_UnterOberflaecheUnbekannt") Then
                    ChangeColors("#FFFFFF", "#F3E600")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same save, disable and restore pattern for ReadyToDisplay as
    ''' cmboColorStyle03_SelectedValueChanged. Only the back-colour button is toggled here; the
    ''' fore-colour and reset buttons keep their current visibility.
    ''' </summary>
    Private Sub cmboColorStyleBabs03_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmboColorStyleBabs03.SelectedValueChanged
        Dim isReady As Boolean = ReadyToDisplay
        ReadyToDisplay = False
        If GeometryHandler.WithColorstyleBabs03 Then
            If DirectCast(cmboColorStyleBabs03.SelectedItem, ComboItem).id.Equals("frei") Then
                btnChangeBackColor.Visible = GeometryHandler.WithBackColor03
            Else
                btnChangeBackColor.Visible = False
                ColormanagementBabs()
            End If
        End If
        ReadyToDisplay = isReady
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Chooses one colour from the style id alone and passes Nothing as the second argument.
    ''' Several ids share a value: "fuehrungselement_front" and "feuerwehr" both give "#ff0000". An
    ''' id not listed falls through with no call.
    ''' </summary>
    Sub ColormanagementBabs()
        If cmboForm03 IsNot Nothing Then
            Select Case DirectCast(cmboColorStyleBabs03.SelectedItem, ComboItem).id
                Case "zivile_fuehrung"
                    ChangeColors("#bfbfbf", Nothing)
                Case "fuehrungselement_front"
                    ChangeColors("#ff0000", Nothing)
                Case "fuehrungselement_rueckwaertig"
                    ChangeColors("#92d050", Nothing)
                Case "polizei"
                    ChangeColors("#FFFFFF", Nothing)
                Case "feuerwehr"
                    ChangeColors("#ff0000", Nothing)
                Case "gesundheitswesen"
                    ChangeColors("#bbbbff", Nothing)
                Case "weitere"
                    ChangeColors("#ff99cc", Nothing)
                Case "zivilschutz"
                    ChangeColors("#ffc000", Nothing)
                Case "komunaldienste"
                    ChangeColors("#ffc000", Nothing)
                Case "vertraglich"
                    ChangeColors("#ffff00", Nothing)
                Case "armee"
                    ChangeColors("#4f6228", Nothing)
                Case "medien"
                    ChangeColors("#ffcc99", Nothing)
            End Select
        End If
    End Sub

#Region "Konstruktor, Properties and Handlers"
    ''' <summary>
    ''' Writes the text box only when the value differs from what it currently shows, which avoids
    ''' needless TextChanged events. The assignment is made under p_factorLock.
    ''' </summary>
    Public Sub SetScaleFactorText(value As Double)
        If value <> CDbl(txtFactor.Text) Then
            SyncLock p_factorLock
                ' The format "#.00" always gives two decimals and drops a leading zero: 1.5
                ' becomes "1.50", and 0.5 becomes ".50".
                txtFactor.Text = value.ToString("#.00")
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Reuses the single overview window: it is focused if already visible, otherwise shown without
    ''' blocking.
    ''' </summary>
    Private Sub btnOpenSymOverview03_Click(sender As Object, e As EventArgs)
        If frmSymOverview.Visible Then
            frmSymOverview.Focus()
        Else
            frmSymOverview.Show()
        End If

    End Sub
#End Region

End Class
