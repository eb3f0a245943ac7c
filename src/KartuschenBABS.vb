' Builds SVG markup for three variants of a framed title block: a general one, a Führung one and a
' Nachrichten one. Each variant is filled from the current contents of controls on frmMain at the
' moment of the call. Each public CreateSymbol function joins the same header with its own body.
' The header holds the XML declaration, a DOCTYPE with entity declarations, a single-line import
' tag and the opening svg element. The body draws the frame and grid lines in group Ebene_2,
' places the texts in group Ebene_1 and closes the svg element. Because the header is always built
' before the body, the import tag records field values as they were before any debug placeholders
' from the body functions are written into the form.
Imports System.Text

Public Class KartuschenBABS


    ''' <summary>
    ''' Written verbatim into the import tag after the language, so it identifies this symbol type.
    ''' It is a shared, writable field, so changing it changes the tag of every symbol built
    ''' afterwards.
    ''' </summary>
    Public Shared ID As String = "KartuscheBABS"

    ''' <summary>
    ''' Returns header plus general body. Nothing is cached: each call reads the form again. In
    ''' debug mode each call also overwrites several form fields with placeholder texts.
    ''' </summary>
    Function CreateSymbol() As String
        Dim sb As New StringBuilder

        sb.AppendLine(CreateHeader())
        sb.AppendLine(CreateBody())

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Same header as CreateSymbol, followed by the Führung layout. Its import tag therefore
    ''' carries the same field set as the general variant.
    ''' </summary>
    Function CreateSymbolFuehrung() As String
        Dim sb As New StringBuilder

        sb.AppendLine(CreateHeader())
        sb.AppendLine(CreateBodyFuehrung())

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Same header as CreateSymbol, followed by the Nachrichten layout.
    ''' </summary>
    Function CreateSymbolNachrichten() As String
        Dim sb As New StringBuilder

        sb.AppendLine(CreateHeader())
        sb.AppendLine(CreateBodyNachrichten())

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Produces one space-separated line: begin tag, product name, version, date, UI language, ID,
    ''' ten encoded field values, end tag. The field order here defines the layout that any reader
    ''' of the tag must follow, so insert or reorder fields only together with that reader. The
    ''' fields are read from the controls ending in BabsDiv.
    ''' </summary>
    Private Function GetImportTag() As String
        Dim sb As New StringBuilder
        'Starttag ... Produkt ... Version ... Datum ... Anwendungssprache ... ID ... Symboldaten
        sb.Append(My.Settings.SymTaZGeneratorBeginTag)
        'Zwischen Startteil und dem Rest ist immer ein Leerschlag, auch wenn sich der Startteil ändern lässt. Daher hier immer einen Leerschlag zufügen.

        If (Not My.Settings.SymTaZGeneratorBeginTag.EndsWith(" ")) Then
            sb.Append(" ")
        End If

        ' Product name and version come from the assembly information. The version is written in
        ' its full four-part ToString form.
        sb.Append(My.Application.Info.ProductName & " ")
        sb.Append(My.Application.Info.Version.ToString & " ")
        ' The dots are literal in this custom format, so the day and month are always two digits
        ' and the year four, whatever the current culture.
        sb.Append(Date.Now.ToString("dd.MM.yyyy") & " ")
        'aktuelle Sprache
        sb.Append(frmMain.LanguageHandler.language & " ")

        ' The ID separates the fixed metadata part from the variable symbol data that follows.
        sb.Append(ID & " ")

        'Symboldaten
        sb.Append(Utility.Encode(frmMain.cmboKlassifizierungBabsDiv.Text) & " ")
        ' Every field, including the last one, is followed by one space, so a single space always
        ' comes right before the end tag.
        sb.Append(Utility.Encode(frmMain.txtStabBabsDiv.Text) & " ")
        sb.Append(Utility.Encode(frmMain.txtLagezentrumBabsDiv.Text) & " ")
        sb.Append(Utility.Encode(frmMain.txtUebungsnameBabsDiv.Text) & " ")
        sb.Append(Utility.Encode(frmMain.txtArtBezeichnungBabsDiv.Text) & " ")
        sb.Append(Utility.Encode(frmMain.txtKarteMasstabBabsDiv.Text) & " ")
        sb.Append(Utility.Encode(frmMain.txtEditEreigniszeitBabsDiv.Text) & " ")
        sb.Append(Utility.Encode(frmMain.txtAbDatumZeitBabsDiv.Text) & " ")
        sb.Append(Utility.Encode(frmMain.txtBisDatumZeitBabsDiv.Text) & " ")
        sb.Append(Utility.Encode(frmMain.txtNamenskuerzelBabsDiv.Text) & " ")

        'Ende des ImportTags erreicht.
        sb.Append(My.Settings.SymTaZGeneratorEndTag)

        ' The tag is returned without a line break; CreateHeader adds one with AppendLine.
        Return sb.ToString
    End Function

#Region "Symbol BABS"
    ''' <summary>
    ''' The DOCTYPE entity declarations must stay before the svg element, because its namespace
    ''' attributes refer to them as &amp;ns_extend;, &amp;ns_ai; and &amp;ns_graphs;. Without them
    ''' the root element will not parse.
    ''' </summary>
    Private Function CreateHeader() As String
        Dim sb As New StringBuilder

        ' The declaration names iso-8859-1, so whatever writes this string out must use that
        ' encoding for umlauts to read back correctly.
        sb.AppendLine("<?xml version=""1.0"" encoding=""iso-8859-1""?>")
        sb.Append("<!DOCTYPE svg PUBLIC ""-//W3C//DTD SVG 1.1//EN"" ""http://www.w3.org/Graphics/SVG/1.1/DTD/svg11.dtd"" [")
        sb.Append("<!ENTITY ns_flows """ & "http://ns.adobe.com/Flows/1.0/" & """>")
        sb.Append("<!ENTITY ns_extend """ & "http://ns.adobe.com/Extensibility/1.0/" & """>")
        sb.Append("<!ENTITY ns_ai """ & "http://ns.adobe.com/AdobeIllustrator/10.0/" & """>")
        sb.Append("<!ENTITY ns_graphs """ & "http://ns.adobe.com/Graphs/1.0/" & """>")
        sb.AppendLine("]>")
        ' The import tag sits between the DOCTYPE and the root element. The configured begin and
        ' end tags therefore decide whether the result still parses as XML.
        sb.AppendLine(GetImportTag())
        'version beibehalten da heraus der zuletzt gesicherte SVG Body generiert wird
        sb.Append("<svg version=""1.1"" xmlns:x=""&ns_extend;"" xmlns:i=""&ns_ai;"" xmlns:graph=""&ns_graphs;"" xmlns=""http://www.w3.org/2000/svg"" xmlns:xlink=""http://www.w3.org/1999/xlink"" xmlns:a=""http://ns.adobe.com/AdobeSVGViewerExtensions/3.0/"" ")
        ' The viewBox runs from -43.66 to -43.66 + 381.692 = 338.032 in x, and from -42.945 to
        ' -42.945 + 257.67 = 214.725 in y. That adds margin only on the left and top of the
        ' 338.032 × 214.725 drawing. At 133.75 mm wide this gives about 2.85 user units per
        ' millimetre.
        sb.Append("x=""15.25mm"" y=""15mm"" width=""133.75mm"" height=""90.0mm"" viewBox=""-43.66 -42.945 381.692 257.67"" ")
        ' The enable-background size matches the drawing extent that the viewBox ends at, 338.032
        ' × 214.725.
        sb.AppendLine("style=""overflow:visible; enable-background:new 0 0 338.032 214.725;"" xml:space=""preserve"">")

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Draws the general layout: a frame, one vertical divider in the lower part and four
    ''' horizontal rules. Texts go into a left column at x 7.5864 and, below the first rule, a right
    ''' column at x 175.
    ''' </summary>
    Private Function CreateBody() As String
        Dim sb As New StringBuilder

        ' In debug mode the form fields themselves are overwritten, so the placeholders stay
        ' visible in the UI after the symbol is built. They never reach the import tag, because
        ' the header has already been built.
        If Utility.IsDebugModus Then
            frmMain.txtStabBabsDiv.Text = "Stab / Organ"
            frmMain.txtUebungsnameBabsDiv.Text = "Übungsname"
            frmMain.txtArtBezeichnungBabsDiv.Text = "Art / Bezeichnung Dispositiv"
            frmMain.txtKarteMasstabBabsDiv.Text = "Karte / Massstab"
            frmMain.txtEditEreigniszeitBabsDiv.Text = "Datum / Zeit"
            frmMain.txtAbDatumZeitBabsDiv.Text = "Datum / Zeit"
            frmMain.txtBisDatumZeitBabsDiv.Text = "Datum / Zeit"
            frmMain.txtNamenskuerzelBabsDiv.Text = "Namenskürzel"
        End If

        sb.AppendLine("<g id=""Ebene_2"">")
        ' The stroke is 2.126 wide, so half of it, 1.063, sits outside the rectangle's edge. The
        ' outer edge then runs from 0 to 1.063 + 335.906 + 1.063 = 338.032 in x, and from 0 to
        ' 214.724 in y, which is the full drawing size.
        sb.AppendLine("<rect x=""1.063"" y=""1.063"" fill=""none"" stroke=""#000000"" stroke-width=""2.126"" stroke-miterlimit=""22.9256"" width=""335.906"" height=""212.598""/>")
        ' The divider at x 165 starts at the first rule (146.3) and runs to the bottom border. It
        ' separates the left column from the right column at x 175.
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""165"" y1=""146.134"" x2=""165"" y2=""214.091""/>")
        ' The rules at 146.326, 163.738 and 195.49 cross the full width. The one at 179.613 spans
        ' only the right half, from x 165. This yields rows whose text baselines are 160.09,
        ' 176.7, 192.35 and 208.96, each inside its cell.
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""1.063"" y1=""146.326"" x2=""336.969"" y2=""146.326""/>")
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""1.063"" y1=""163.738"" x2=""336.969"" y2=""163.738""/>")
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""165"" y1=""179.613"" x2=""336.969"" y2=""179.613""/>")
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""1.063"" y1=""195.49"" x2=""336.969"" y2=""195.49""/>")
        sb.AppendLine("</g>")
        sb.AppendLine("<g id=""Ebene_1"">")
        ' Only the classification text is centred: text-anchor middle at x 167.953, near the
        ' horizontal middle of the 338-unit frame.
        sb.AppendLine("<text transform=""matrix(1 0 0 1 167.953 19.9463)"" font-family=""'Arial'"" text-anchor=""middle"" font-size=""13"">" & Utility.Convert(frmMain.cmboKlassifizierungBabsDiv.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 35.7598)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtStabBabsDiv.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 51.5752)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtLagezentrumBabsDiv.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 90.2598)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtUebungsnameBabsDiv.Text) & "</text>")
        ' The designation is the one bold, size 14 line, and so the most prominent text in the
        ' block.
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 119.0762)"" font-family=""'Arial'"" font-weight=""bold"" font-size=""14"">" & Utility.Convert(frmMain.txtArtBezeichnungBabsDiv.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 135.0654)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtKarteMasstabBabsDiv.Text) & "</text>")
        ' In the same row, the left column takes txtEreigniszeitBabsDiv and the right column takes
        ' txtEditEreigniszeitBabsDiv.
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 160.0889)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtEreigniszeitBabsDiv.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 175 160.0889)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtEditEreigniszeitBabsDiv.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 176.7148)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtGueltigkeitBabsDiv.Text) & "</text>")
        ' The two controls are converted separately and joined without a separator, so any space
        ' between them must come from the texts themselves.
        sb.AppendLine("<text transform=""matrix(1 0 0 1 175 176.749)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.TextBox1.Text) & Utility.Convert(frmMain.txtAbDatumZeitBabsDiv.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 175 192.3525)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.TextBox2.Text) & Utility.Convert(frmMain.txtBisDatumZeitBabsDiv.Text) & "</text>")

        ' The bottom row sits under the last rule (195.49), on both sides of the divider.
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 208.9551)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtDarstellungsfuehrungBabsDiv.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 175 208.9551)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtNamenskuerzelBabsDiv.Text) & "</text>")

        sb.AppendLine("</g>")
        sb.AppendLine("</svg>")

        Return sb.ToString
    End Function
#End Region

#Region "Symbol BABS Führung"
    ''' <summary>
    ''' Draws the Führung layout. There is no rule at 146.3, so the upper block runs down to 163.7
    ''' and the designation and map lines move 12 units lower than in the general layout. Below that
    ''' come three full-width rows on both sides of the divider.
    ''' </summary>
    Private Function CreateBodyFuehrung() As String
        Dim sb As New StringBuilder

        ' Debug mode overwrites these form fields exactly as in the general body. The
        ' classification and position fields keep their current text.
        If Utility.IsDebugModus Then
            frmMain.txtStabBabsFuehrung.Text = "Stab / Organ"
            frmMain.txtUebungsnameBabsFuehrung.Text = "Übungsname"
            frmMain.txtFuehrungskarteBabsFuehrung.Text = "Art / Bezeichnung"
            frmMain.txtKarteBabsFuehrung.Text = "Karte / Massstab"
            frmMain.txtEreignisphaseBabsFuehrung.Text = "Datum"
            frmMain.txtKartenfuehrungsphaseBabsFuehrung.Text = "Datum"
            frmMain.txtKartenfuehrungBabsFuehrung.Text = "Namenskürzel"
        End If

        sb.AppendLine("<g id=""Ebene_2"">")
        sb.AppendLine("<rect x=""1.063"" y=""1.063"" fill=""none"" stroke=""#000000"" stroke-width=""2.126"" stroke-miterlimit=""22.9256"" width=""335.906"" height=""212.598""/>")
        ' The divider starts at 163.737 here, because this layout has no rule at 146.3.
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""165"" y1=""163.737"" x2=""165"" y2=""214.091""/>")
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""1.063"" y1=""179.611"" x2=""336.969"" y2=""179.611""/>")
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""1.063"" y1=""163.738"" x2=""336.969"" y2=""163.738""/>")
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""1.063"" y1=""195.49"" x2=""336.969"" y2=""195.49""/>")
        sb.AppendLine("</g>")
        sb.AppendLine("<g id=""Ebene_1"">")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 167.953 19.9463)"" font-family=""'Arial'"" text-anchor=""middle"" font-size=""13"">" & Utility.Convert(frmMain.cmboKlassifizierungBabsFuehrung.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 35.7598)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtStabBabsFuehrung.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 51.5752)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtLagezentrumBabsFuehrung.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 96.2598)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtUebungsnameBabsFuehrung.Text) & "</text>")
        ' The bold line joins TextBox9 and the map designation, with no separator between them.
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 131.0762)"" font-family=""'Arial'"" font-weight=""bold"" font-size=""14"">" & Utility.Convert(frmMain.TextBox9.Text) & Utility.Convert(frmMain.txtFuehrungskarteBabsFuehrung.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 147.0654)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtKarteBabsFuehrung.Text) & "</text>")
        ' Right-column values sit at baselines 176.75 and 192.35, between the rules at 163.7,
        ' 179.6 and 195.5.
        sb.AppendLine("<text transform=""matrix(1 0 0 1 175 176.749)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtEreignisphaseBabsFuehrung.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 175 192.3525)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtKartenfuehrungsphaseBabsFuehrung.Text) & "</text>")
        ' The left column of the three lower rows is filled from TextBox5, TextBox4 and TextBox3,
        ' top to bottom.
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 176.7148)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.TextBox5.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 192.5283)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.TextBox4.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 208.9551)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.TextBox3.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 175 208.9551)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtKartenfuehrungBabsFuehrung.Text) & "</text>")

        sb.AppendLine("</g>")
        sb.AppendLine("</svg>")

        Return sb.ToString
    End Function
#End Region

#Region "Symbol BABS Nachrichten"
    ''' <summary>
    ''' Draws the Nachrichten layout. Its grid matches the general layout, except that the
    ''' right-half rule at 179.6 is missing. The right-column texts at 176.75 and 192.35 therefore
    ''' share one cell between the rules at 163.7 and 195.5.
    ''' </summary>
    Private Function CreateBodyNachrichten() As String
        Dim sb As New StringBuilder

        ' Debug placeholders are written into the Nachrichten fields only; the other variants'
        ' fields are untouched.
        If Utility.IsDebugModus Then
            frmMain.txtStabBabsNachrichten.Text = "Stab / Organ"
            frmMain.txtUebungsnameBabsNachrichten.Text = "Übungsname"
            frmMain.txtNachrichtenkarteBabsNachrichten.Text = "Art / Bezeichnung"
            frmMain.txtKarteBabsNachrichten.Text = "Karte / Massstab"
            frmMain.txtEreigniszeitBabsNachrichten.Text = "Datum / Zeit"
            frmMain.txtPhaseBabsNachrichten.Text = "Phase"
            frmMain.txtKartenfuehrungZeitBabsNachrichten.Text = "Datum / Zeit"
            frmMain.txtNamenskuerzelBabsNachrichten.Text = "Namenskürzel"
        End If

        sb.AppendLine("<g id=""Ebene_2"">")
        sb.AppendLine("<rect x=""1.063"" y=""1.063"" fill=""none"" stroke=""#000000"" stroke-width=""2.126"" stroke-miterlimit=""22.9256"" width=""335.906"" height=""212.598""/>")
        ' Same divider and full-width rules as the general layout, minus the right-half rule at
        ' 179.613.
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""165"" y1=""146.134"" x2=""165"" y2=""214.091""/>")
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""1.063"" y1=""146.326"" x2=""336.969"" y2=""146.326""/>")
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""1.063"" y1=""163.738"" x2=""336.969"" y2=""163.738""/>")
        sb.AppendLine("<line fill=""none"" stroke=""#000000"" stroke-width=""0.7087"" stroke-linejoin=""round"" stroke-miterlimit=""10"" x1=""1.063"" y1=""195.49"" x2=""336.969"" y2=""195.49""/>")
        sb.AppendLine("</g>")
        sb.AppendLine("<g id=""Ebene_1"">")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 167.953 19.9463)"" font-family=""'Arial'"" text-anchor=""middle"" font-size=""13"">" & Utility.Convert(frmMain.cmboKlassifizierungBabsNachrichten.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 35.7598)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtStabBabsNachrichten.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 51.5752)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtLagezentrumBabsNachrichten.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 90.2598)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtUebungsnameBabsNachrichten.Text) & "</text>")
        ' The bold designation line joins TextBox10 and the message-map text, with no separator
        ' between them.
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 119.0762)"" font-family=""'Arial'"" font-weight=""bold"" font-size=""14"">" & Utility.Convert(frmMain.TextBox10.Text) & Utility.Convert(frmMain.txtNachrichtenkarteBabsNachrichten.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 135.0654)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtKarteBabsNachrichten.Text) & "</text>")
        ' TextBox8, TextBox7 and TextBox6 fill the left column of the three lower rows. The right
        ' column holds the event time, the phase, the map-keeping time and the initials.
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 160.0889)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.TextBox8.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 175 160.0889)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtEreigniszeitBabsNachrichten.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 176.7148)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.TextBox7.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 175 176.749)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtPhaseBabsNachrichten.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 175 192.3525)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtKartenfuehrungZeitBabsNachrichten.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 7.5864 208.9551)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.TextBox6.Text) & "</text>")
        sb.AppendLine("<text transform=""matrix(1 0 0 1 175 208.9551)"" font-family=""'Arial'"" font-size=""13"">" & Utility.Convert(frmMain.txtNamenskuerzelBabsNachrichten.Text) & "</text>")

        sb.AppendLine("</g>")
        sb.AppendLine("</svg>")

        Return sb.ToString
    End Function
#End Region

End Class
