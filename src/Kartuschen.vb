' Builds an SVG cartouche from the main form's text fields, and restores those fields from a tag
' embedded in such an SVG. CreateSymbol joins CreateHeader and CreateBody. The header embeds the
' tag from GetImportTag, a space-separated record of the application, language, this class's ID
' and every field. LoadFromImportTag reads those fields back by position into the same form
' controls. The class keeps no state of its own: all field values live on frmMain, which both
' directions read and write.
Imports System.Text

Public Class Kartuschen
    ''' <summary>
    ''' Written into each import tag so a later import can tell that the tag came from this
    ''' generator.
    ''' </summary>
    Public Shared ID As String = "Kartusche"
    ''' <summary>
    ''' The header must come first, because it also reads the form fields for the import tag before
    ''' CreateBody can overwrite them in debug mode.
    ''' </summary>
    Public Function CreateSymbol() As String
        Dim sb As New StringBuilder
        sb.AppendLine(CreateHeader())
        sb.AppendLine(CreateBody())
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Expects an already split tag: index 3 holds the language, and indexes 5 through 20 hold the
    ''' sixteen fields in the same order GetImportTag writes them. A shorter array throws
    ''' IndexOutOfRangeException partway through, after the earlier fields have been set.
    ''' </summary>
    Public Sub LoadFromImportTag(ByVal elements As String())
        ' Display is suppressed while many controls change. The Finally block turns it back on
        ' even when an exception is rethrown.
        frmMain.ReadyToDisplay = False
        Try
            ' The language is set and the interface translated before the fields are filled, so
            ' the translation pass cannot overwrite the imported texts.
            frmMain.LanguageHandler.language = elements(3)
            frmMain.LanguageHandler.TranslateInterface()
            frmMain.LanguageHandler.TranslateGeometry()
            frmMain.tabEditors.SelectedTab = frmMain.tabKartuschenEditor
            frmMain.kartTabEditor.SelectedTab = frmMain.kartMilTab
            ' Each stored field passes through Decode, the counterpart of the Encode used in
            ' GetImportTag.
            frmMain.txtUebungsDatum.Text = Decode(elements(5))
            frmMain.txtUebungsOrganisation.Text = Decode(elements(6))
            frmMain.txtKursBezeichnung.Text = Decode(elements(7))
            frmMain.cmboVertKlassifizierung1.Text = Decode(elements(8))
            frmMain.txtUebungsbezeichnung.Text = Decode(elements(9))
            frmMain.txtDokumentBezeichnung.Text = Decode(elements(10))
            frmMain.txtTruppenBezeichnung.Text = Decode(elements(11))
            frmMain.txtBlindZeile1.Text = Decode(elements(12))
            frmMain.txtDeckName.Text = Decode(elements(13))
            frmMain.txtBlindZeile2.Text = Decode(elements(14))
            frmMain.txtKartuschenUmschreibung.Text = Decode(elements(15))
            frmMain.txtBeilageBezeichnung.Text = Decode(elements(16))
            frmMain.txtMassstabBezeichnung.Text = Decode(elements(17))
            frmMain.txtBlindZeile3.Text = Decode(elements(18))
            frmMain.cmboVertKlassifizierung2.Text = Decode(elements(19))
            frmMain.txtOrtDatum.Text = Decode(elements(20))
        Catch ex As Exception
            Throw 'Wird im Aufruf-Stack höher behandelt
        Finally
            frmMain.ReadyToDisplay = True
        End Try
    End Sub

#Region "private"
    ''' <summary>
    ''' Assembles the begin tag, product name, version, the current date as dd.MM.yyyy, the
    ''' language, ID, the sixteen encoded fields and the end tag. Each part is followed by a single
    ''' space, so the positions of the parts are fixed.
    ''' </summary>
    Private Function GetImportTag() As String
        Dim sb As New StringBuilder
        sb.Append(My.Settings.SymTaZGeneratorBeginTag)
        ' Adds a separating space only when the configured begin tag lacks one, so there is never
        ' a doubled space between the begin tag and the product name.
        If Not (My.Settings.SymTaZGeneratorBeginTag.EndsWith(" ")) Then
            sb.Append(" ")
        End If
        sb.Append(My.Application.Info.ProductName + " ")
        sb.Append(My.Application.Info.Version.ToString + " ")
        sb.Append(Date.Now.ToString("dd.MM.yyyy") + " ")
        sb.Append(frmMain.LanguageHandler.language + " ")
        sb.Append(Kartuschen.ID + " ")
        sb.Append(Encode(frmMain.txtUebungsDatum.Text) + " ")
        sb.Append(Encode(frmMain.txtUebungsOrganisation.Text) + " ")
        sb.Append(Encode(frmMain.txtKursBezeichnung.Text) + " ")
        sb.Append(Encode(frmMain.cmboVertKlassifizierung1.Text) + " ")
        sb.Append(Encode(frmMain.txtUebungsbezeichnung.Text) + " ")
        sb.Append(Encode(frmMain.txtDokumentBezeichnung.Text) + " ")
        sb.Append(Encode(frmMain.txtTruppenBezeichnung.Text) + " ")
        sb.Append(Encode(frmMain.txtBlindZeile1.Text) + " ")
        sb.Append(Encode(frmMain.txtDeckName.Text) + " ")
        sb.Append(Encode(frmMain.txtBlindZeile2.Text) + " ")
        sb.Append(Encode(frmMain.txtKartuschenUmschreibung.Text) + " ")
        sb.Append(Encode(frmMain.txtBeilageBezeichnung.Text) + " ")
        sb.Append(Encode(frmMain.txtMassstabBezeichnung.Text) + " ")
        sb.Append(Encode(frmMain.txtBlindZeile3.Text) + " ")
        sb.Append(Encode(frmMain.cmboVertKlassifizierung2.Text) + " ")
        sb.Append(Encode(frmMain.txtOrtDatum.Text) + " ")
        sb.Append(My.Settings.SymTaZGeneratorEndTag)
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Emits the XML declaration and the DOCTYPE with internal entities, then the import tag on its
    ''' own line, then the opening svg element.
    ''' </summary>
    Private Function CreateHeader() As String
        Dim sb As New StringBuilder
        sb.AppendLine("<?xml version=""1.0"" encoding=""iso-8859-1""?>")
        sb.Append("<!DOCTYPE svg PUBLIC ""-//W3C//DTD SVG 1.1//EN"" ""http://www.w3.org/Graphics/SVG/1.1/DTD/svg11.dtd"" [")
        ' These entities supply the namespace URIs referenced as &ns_extend;, &ns_ai; and
        ' &ns_graphs; in the svg root below.
        sb.Append("<!ENTITY ns_flows ""http://ns.adobe.com/Flows/1.0/"">")
        sb.Append("<!ENTITY ns_extend ""http://ns.adobe.com/Extensibility/1.0/"">")
        sb.Append("<!ENTITY ns_ai ""http://ns.adobe.com/AdobeIllustrator/10.0/"">")
        sb.Append("<!ENTITY ns_graphs ""http://ns.adobe.com/Graphs/1.0/"">")
        sb.AppendLine("]>")
        sb.AppendLine(GetImportTag())
        sb.Append("<svg version=""1.1"" xmlns:x=""&ns_extend;"" xmlns:i=""&ns_ai;"" xmlns:graph=""&ns_graphs;"" xmlns=""http://www.w3.org/2000/svg"" xmlns:xlink=""http://www.w3.org/1999/xlink"" xmlns:a=""http://ns.adobe.com/AdobeSVGViewerExtensions/3.0/"" ")
        ' The viewBox is in points at 72/25.4 per millimetre, so its height of 297.637 maps to 105
        ' mm.
        sb.Append("x=""0.5mm"" y=""0mm"" width=""149.0mm"" height=""105.0mm"" viewBox=""0 0 420.944 297.637"" ")
        sb.AppendLine("style=""overflow:visible; enable-background:new 0 0 420.944 297.637;"" xml:space=""preserve"">")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Writes the frame group and the text group, then closes the svg element opened by
    ''' CreateHeader.
    ''' </summary>
    Private Function CreateBody() As String
        Dim sb As New StringBuilder
        ' In debug mode the form fields are overwritten with placeholder labels. The change stays
        ' visible in the UI, while the import tag already holds the earlier values. Both
        ' classification combo boxes are left as they are.
        If IsDebugModus Then
            frmMain.txtUebungsDatum.Text = "Übungsdatum"
            frmMain.txtUebungsOrganisation.Text = "Übungsorganisation"
            frmMain.txtKursBezeichnung.Text = "Kursbezeichnung"
            frmMain.txtUebungsbezeichnung.Text = "Übungsbezeichnung"
            frmMain.txtDokumentBezeichnung.Text = "Dokumentbezeichnung"
            frmMain.txtTruppenBezeichnung.Text = "Truppenbezeichnung"
            frmMain.txtBlindZeile1.Text = "Blindzeile"
            frmMain.txtDeckName.Text = """DECKNAME"""
            frmMain.txtBlindZeile2.Text = "Blindzeile"
            frmMain.txtKartuschenUmschreibung.Text = "Kartuschenumschreibung"
            frmMain.txtBeilageBezeichnung.Text = "Beilagebezeichnung"
            frmMain.txtMassstabBezeichnung.Text = "Massstabbezeichnung"
            frmMain.txtBlindZeile3.Text = "Blindzeile"
            frmMain.txtOrtDatum.Text = "Ort, Datum"
        End If
        sb.AppendLine("<g id=""Box"">")
        sb.AppendLine("<rect x=""0.0"" y=""0.0"" style=""fill-rule:evenodd;clip-rule:evenodd;fill:#FFFFFF;stroke:#000000;stroke-width:1.0;stroke-miterlimit:22.9256;"" width=""420.944"" height=""297.637""/>")
        ' The inner frame is inset 42.52 points, which is 15 mm, on every side. Its right edge,
        ' 42.52 + 335.905 = 378.425, matches the end of the divider line.
        sb.AppendLine("<rect x=""42.52"" y=""42.52"" style=""fill-rule:evenodd;clip-rule:evenodd;fill:none;stroke:#000000;stroke-width:1.0;stroke-miterlimit:22.9256;"" width=""335.905"" height=""212.598""/>")
        ' This horizontal rule splits the upper block of three lines per side from the lower
        ' block.
        sb.AppendLine("<line style=""fill-rule:evenodd;clip-rule:evenodd;fill:none;stroke:#000000;stroke-width:1.0;stroke-miterlimit:22.9256;"" x1=""42.52"" y1=""110.551"" x2=""378.425"" y2=""110.551""/>")
        sb.AppendLine("</g>")
        sb.AppendLine("<g id=""Text"">")
        ' Left-column texts start at x 45.3, just inside the inner frame. Each field value passes
        ' through Utility.Convert before it is inserted between the text tags.
        sb.AppendLine("<text x=""45.3"" y=""77.8687"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtUebungsDatum.Text) + "</text>")
        sb.AppendLine("<text x=""45.3"" y=""90.1426"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtUebungsOrganisation.Text) + "</text>")
        sb.AppendLine("<text x=""45.3"" y=""102.4985"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtKursBezeichnung.Text) + "</text>")
        ' Right-column texts use text-anchor end at x 376.0, so they right-align just inside the
        ' inner frame's right edge.
        sb.AppendLine("<text x=""376.0"" y=""65.6001"" text-anchor=""end"" style=""font-family:'Arial'; font-weight:bold; font-size:8.4pt;"">" + Utility.Convert(frmMain.cmboVertKlassifizierung1.Text) + "</text>")
        sb.AppendLine("<text x=""376.0"" y=""90.1426"" text-anchor=""end"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtUebungsbezeichnung.Text) + "</text>")
        sb.AppendLine("<text x=""376.0"" y=""102.4985"" text-anchor=""end"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtDokumentBezeichnung.Text) + "</text>")
        sb.AppendLine("<text x=""45.3"" y=""160.2148"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtTruppenBezeichnung.Text) + "</text>")
        sb.AppendLine("<text x=""45.3"" y=""172.5342"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtBlindZeile1.Text) + "</text>")
        sb.AppendLine("<text x=""45.3"" y=""184.7852"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtDeckName.Text) + "</text>")
        sb.AppendLine("<text x=""45.3"" y=""197.0537"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtBlindZeile2.Text) + "</text>")
        ' This description line is the only one set bold at 9.7pt, larger than the 8.4pt used for
        ' every other line.
        sb.AppendLine("<text x=""45.3"" y=""211.1465"" style=""font-family:'Arial'; font-weight:bold; font-size:9.7pt;"">" + Utility.Convert(frmMain.txtKartuschenUmschreibung.Text) + "</text>")
        sb.AppendLine("<text x=""45.3"" y=""223.8672"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtBeilageBezeichnung.Text) + "</text>")
        sb.AppendLine("<text x=""45.3"" y=""236.1606"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtMassstabBezeichnung.Text) + "</text>")
        sb.AppendLine("<text x=""45.3"" y=""248.4858"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtBlindZeile3.Text) + "</text>")
        ' The second classification sits in the lower block's right column, opposite the unit
        ' designation.
        sb.AppendLine("<text x=""376.0"" y=""135.5938"" text-anchor=""end"" style=""font-family:'Arial'; font-weight:bold; font-size:8.4pt;"">" + Utility.Convert(frmMain.cmboVertKlassifizierung2.Text) + "</text>")
        sb.AppendLine("<text x=""376.0"" y=""160.2314"" text-anchor=""end"" style=""font-family:'Arial'; font-size:8.4pt;"">" + Utility.Convert(frmMain.txtOrtDatum.Text) + "</text>")
        sb.AppendLine("</g>")
        sb.AppendLine("</svg>")
        Return sb.ToString
    End Function
#End Region
End Class
