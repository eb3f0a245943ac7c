' Builds the SVG text of one symbol from five counts typed into frmMain text boxes. CreateSymbol
' joins CreateHeader and CreateBody in that order: the header writes the XML prolog, the import
' tag from GetImportTag and the svg start tag, and the body writes the drawing, the counts and the
' closing tag. The import tag repeats the counts in encoded form, together with product, version,
' date, language and ID, for a later import.
Imports System.Text

Public Class Personenbergung

	''' <summary>
	''' Symbol kind written into the import tag. CreateBody repeats the same text as a literal group
	''' id, so changing this value does not change that id.
	''' </summary>
	Public Shared ID As String = "Personenbergungsuebersicht"

	Public Function CreateSymbol() As String

		Dim returnString As New StringBuilder

		' The header is built before the body, so in debug mode the import tag captures the text
		' box values as they were before CreateBody overwrites them with 22.
		returnString.AppendLine(CreateHeader())
		returnString.AppendLine(CreateBody())

		Return returnString.ToString
	End Function

	''' <summary>
	''' Joins the fields with single spaces between the begin and end tags from settings. A begin
	''' tag "AB" yields "AB ", then product name, version, date, language, ID and the five encoded
	''' counts, each followed by a space, then the end tag.
	''' </summary>
	Private Function GetImportTag() As String

		'Fügt alle relevanten Daten an das Ende des Symbols, um beim Import alle nötigen Informationen zu haben
		Dim importTag As New StringBuilder

		importTag.Append(My.Settings.SymTaZGeneratorBeginTag)

		' Adds the separator only when the begin tag lacks one, so no double space appears.
		If Not My.Settings.SymTaZGeneratorBeginTag.EndsWith(" ") Then
			importTag.Append(" ")
		End If

		'SymTaZ Version
		importTag.Append(My.Application.Info.ProductName & " ")
		' The date that follows uses literal dots, so its form does not depend on the current
		' culture.
		importTag.Append(My.Application.Info.Version.ToString & " ")

		'Datum
		importTag.Append(Date.Now.ToString("dd.MM.yyyy") & " ")

		'Sprache
		importTag.Append(frmMain.LanguageHandler.language & " ")

		'Symbolart
		importTag.Append(Personenbergung.ID & " ")

		'Personen
		importTag.Append(Utility.Encode(frmMain.txtPersVerletzte.Text) & " ")
		' The counts follow in the same order as the text elements in CreateBody; this tag uses
		' Utility.Encode, while the body uses Utility.Convert.
		importTag.Append(Utility.Encode(frmMain.txtPersVermisste.Text) & " ")
		importTag.Append(Utility.Encode(frmMain.txtPersObdachlose.Text) & " ")
		importTag.Append(Utility.Encode(frmMain.txtPersEingesperrte.Text) & " ")
		importTag.Append(Utility.Encode(frmMain.txtPersTote.Text) & " ")

		importTag.Append(My.Settings.SymTaZGeneratorEndTag)

		Return importTag.ToString

	End Function

	Private Function CreateHeader() As String

		Dim myString As New StringBuilder

		myString.AppendLine("<?xml version=""1.0"" encoding=""iso-8859-1""?>")
		myString.Append("<!DOCTYPE svg PUBLIC ""-//W3C//DTD SVG 1.1//EN"" ""http://www.w3.org/Graphics/SVG/1.1/DTD/svg11.dtd"" [")
		' These entities are referenced as &ns_extend;, &ns_ai; and &ns_graphs; in the svg start
		' tag, which cannot be parsed without them.
		myString.Append("<!ENTITY ns_flows ""http://ns.adobe.com/Flows/1.0/"">")
		myString.Append("<!ENTITY ns_extend ""http://ns.adobe.com/Extensibility/1.0/"">")
		myString.Append("<!ENTITY ns_ai ""http://ns.adobe.com/AdobeIllustrator/10.0/"">")
		myString.Append("<!ENTITY ns_graphs ""http://ns.adobe.com/Graphs/1.0/"">")
		myString.AppendLine("]>")
		myString.AppendLine(GetImportTag())
		myString.Append("<svg version=""1.1"" xmlns:x=""&ns_extend;"" xmlns:i=""&ns_ai;"" xmlns:graph=""&ns_graphs;"" xmlns=""http://www.w3.org/2000/svg"" xmlns:xlink=""http://www.w3.org/1999/xlink"" xmlns:a=""http://ns.adobe.com/AdobeSVGViewerExtensions/3.0/"" ")
		' The viewBox spans x from -159.5 to 116 (275.5 wide), so the roughly 116 wide drawing
		' sits at its right edge with 159.5 units of empty space to its left.
		myString.Append("x=""55mm"" y=""0mm"" width=""95.0mm"" height=""105.0mm"" viewBox=""-159.5 0 275.5 300.358"" ")
		myString.AppendLine("style=""overflow:visible; enable-background:new 0 0 115.993 300.358;"" xml:space=""preserve"">")

		Return myString.ToString

	End Function


	Private Function CreateBody() As String

		Dim builder As New StringBuilder

		'Debug
		If Utility.IsDebugModus Then
			' Debug mode writes 22 into the form's own text boxes, so the values remain there
			' after the symbol is built.
			frmMain.txtPersVerletzte.Text = "22"
			frmMain.txtPersVermisste.Text = "22"
			frmMain.txtPersObdachlose.Text = "22"
			frmMain.txtPersEingesperrte.Text = "22"
			frmMain.txtPersTote.Text = "22"
		End If

		builder.AppendLine("<g id=""Personenbergungsuebersicht"">")
		builder.AppendLine("<path fill=""#FF0000"" d=""M61.582,49.506V28.79h5.514c2.054,0,3.396,0.1,4.025,0.296c1.008,0.322,1.84,1.005,2.496,2.051c0.653,1.043,0.981,2.391,0.981,4.04c0,1.497-0.284,2.754-0.85,3.765c-0.565,1.014-1.271,1.726-2.118,2.136s-2.309,0.615-4.38,0.615h-2.247v7.813H61.582z M65.003,32.294v5.892h1.898c1.274,0,2.139-0.088,2.599-0.267c0.457-0.182,0.832-0.504,1.125-0.973c0.293-0.466,0.439-1.04,0.439-1.72c0-0.688-0.152-1.271-0.454-1.743s-0.674-0.788-1.119-0.949c-0.442-0.158-1.383-0.24-2.818-0.24H65.003z""/>")
		builder.AppendLine("<path fill=""#FF0000"" d=""M79.825,38.679l-2.953-0.647c0.357-1.518,0.949-2.607,1.775-3.272c0.823-0.665,2.007-0.996,3.554-0.996c1.374,0,2.426,0.193,3.149,0.58c0.727,0.387,1.245,0.911,1.556,1.576s0.466,1.875,0.466,3.63l-0.029,4.638c0,1.301,0.053,2.271,0.155,2.906c0.105,0.639,0.299,1.313,0.58,2.03h-3.223l-0.422-1.641c-0.557,0.662-1.151,1.157-1.787,1.491c-0.639,0.334-1.313,0.504-2.03,0.504c-1.195,0-2.174-0.404-2.938-1.21c-0.762-0.809-1.146-1.881-1.146-3.22c0-0.85,0.155-1.591,0.469-2.224c0.311-0.63,0.747-1.137,1.313-1.512c0.565-0.378,1.471-0.715,2.713-1.005c1.509-0.349,2.558-0.677,3.152-0.979c0-0.832-0.059-1.38-0.176-1.641c-0.12-0.261-0.337-0.472-0.65-0.639c-0.316-0.167-0.762-0.249-1.336-0.249c-0.586,0-1.043,0.132-1.377,0.396C80.302,37.46,80.033,37.956,79.825,38.679z M84.178,41.917c-0.416,0.17-1.061,0.369-1.937,0.595c-1.008,0.267-1.667,0.56-1.978,0.879c-0.311,0.322-0.466,0.738-0.466,1.248c0,0.577,0.17,1.061,0.516,1.453c0.343,0.393,0.773,0.589,1.292,0.589c0.463,0,0.92-0.158,1.371-0.475c0.451-0.319,0.765-0.694,0.94-1.128c0.173-0.434,0.261-1.225,0.261-2.367V41.917z""/>")
		builder.AppendLine("<path fill=""#FF0000"" d=""M96.216,34.118v3.164h-2.218v6.059c0,1.31,0.032,2.071,0.1,2.276c0.132,0.378,0.398,0.568,0.806,0.568c0.302,0,0.735-0.129,1.301-0.384l0.281,3.082c-0.753,0.396-1.605,0.595-2.558,0.595c-0.829,0-1.494-0.199-1.992-0.595c-0.501-0.396-0.835-0.967-1.005-1.714c-0.132-0.545-0.196-1.658-0.196-3.337v-6.551h-1.497v-3.164h1.497v-2.982l3.264-2.317v5.3H96.216z""/>")
		builder.AppendLine("<path fill=""#FF0000"" d=""M64.212,96.658h-2.953l-0.015-0.905c0-1.216,0.158-2.2,0.48-2.953c0.319-0.753,0.94-1.582,1.863-2.487c1.028-1.017,1.646-1.714,1.852-2.092c0.208-0.375,0.311-0.814,0.311-1.313c0-0.82-0.264-1.494-0.797-2.021s-1.204-0.791-2.013-0.791c-1.743,0-2.818,1.157-3.223,3.475l-2.982-0.451c0.085-1.767,0.694-3.217,1.831-4.351c1.134-1.131,2.561-1.696,4.274-1.696c1.743,0,3.193,0.568,4.351,1.708c1.16,1.14,1.74,2.563,1.74,4.269c0,0.867-0.202,1.688-0.609,2.467c-0.404,0.776-1.274,1.837-2.613,3.185c-0.688,0.697-1.113,1.257-1.28,1.682C64.265,94.806,64.192,95.565,64.212,96.658z M61.259,101.999v-3.97h3.249v3.97H61.259z""/>")
		' Its centre, 36.285 + 44.349 / 2 ≈ 58.5, matches the middle-anchored count at x 58.
		builder.AppendLine("<rect x=""36.285"" y=""183.819"" fill=""none"" stroke=""#FF0000"" stroke-width=""2.2666"" stroke-miterlimit=""8"" width=""44.349"" height=""39.725""/>")
		' The trailing tab lies inside the points attribute, where SVG treats it as whitespace.
		builder.AppendLine("<polyline fill=""none"" stroke=""#FF0000"" stroke-width=""2.2666"" stroke-miterlimit=""8"" points=""35.923,121.786 35.923,161.418 80.229,161.418 80.229,121.786 " & vbTab & """/>")
		builder.AppendLine("<polygon fill-rule=""evenodd"" clip-rule=""evenodd"" fill=""#FF1415"" points=""87.254,259.174 75.58,259.174 75.58,280.951 71.443,280.951 71.443,259.174 59.768,259.174 59.768,255.492 71.443,255.492 71.443,244.945 75.58,244.945 75.58,255.492 87.254,255.492 " & vbTab & """/>")
		' The 2.72 stroke is centred on the edge, so the 1.36 inset puts its outer edge at 0: 1.36
		' + 297.638 + 1.36 = 300.358, the height used in the header.
		builder.AppendLine("<rect x=""1.36"" y=""1.36"" fill=""none"" stroke=""#FF0000"" stroke-width=""2.72"" stroke-miterlimit=""8"" width=""113.272"" height=""297.638""/>")

		builder.AppendLine("</g>")

		' Counts one, two and five are right-aligned at x 56, left of the red shapes starting near
		' x 61; counts three and four are centred at x 58 inside their boxes.
		builder.AppendLine("<g id=""Text"">")
		builder.AppendLine("<text transform=""matrix(1 0 0 1 56 49.5059)"" fill=""#FF0000"" font-family=""'Arial'"" font-stretch=""narrower"" font-weight=""bold"" text-anchor=""end"" font-size=""29"">" & Utility.Convert(frmMain.txtPersVerletzte.Text) & "</text>")
		builder.AppendLine("<text transform=""matrix(1 0 0 1 56 101.9985)"" fill=""#FF0000"" font-family=""'Arial'"" font-stretch=""narrower"" font-weight=""bold"" text-anchor=""end"" font-size=""29"">" & Utility.Convert(frmMain.txtPersVermisste.Text) & "</text>")
		builder.AppendLine("<text transform=""matrix(1 0 0 1 58 157.228)"" fill=""#FF0000"" font-family=""'Arial'"" font-stretch=""narrower"" font-weight=""bold"" text-anchor=""middle"" font-size=""29"">" & Utility.Convert(frmMain.txtPersObdachlose.Text) & "</text>")
		builder.AppendLine("<text transform=""matrix(1 0 0 1 58 219.603)"" fill=""#FF0000"" font-family=""'Arial'"" font-stretch=""narrower"" font-weight=""bold"" text-anchor=""middle"" font-size=""29"">" & Utility.Convert(frmMain.txtPersEingesperrte.Text) & "</text>")
		builder.AppendLine("<text transform=""matrix(1 0 0 1 56 280.9507)"" fill=""#FF0000"" font-family=""'Arial'"" font-stretch=""narrower"" font-weight=""bold"" text-anchor=""end"" font-size=""29"">" & Utility.Convert(frmMain.txtPersTote.Text) & "</text>")
		builder.AppendLine("</g>")

		builder.AppendLine("</svg>")

		Return builder.ToString

	End Function

End Class
