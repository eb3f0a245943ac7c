' Builds a complete SVG symbol string for the preview from a geometry header, geometry fragments
' and text fields, all taken from frmMain and its GeometryHandler. CreateSymbol drives the
' sequence: DeclareFontStyle chooses the fonts, the header gets a generator record and is resized
' to the preview through an XmlDocument, and ReplaceFont rewrites the header's style block.
' CreateBody then assembles the geometry and text elements, and CreateTransformTag wraps them in a
' group that scales and translates them. Text positions come from p_positionDict03, which
' LoadPositionDictionary must fill first; without an entry for the selected form, no text is
' emitted and the size falls back to the header. ReplaceFont sets p_doubleFontString for
' CreateBody, so it has to run first.
Imports System.Xml

Public Class SVG03

  ''' <summary>
  ''' Keys of the innermost position dictionaries and axis selectors for
  ''' ShiftPositionForAddFormations; ReadPositionFile stores coordinate names in lower case so they
  ''' match these.
  ''' </summary>
  Public Const XCOORD As String = "x"
  Public Const YCOORD As String = "y"
  ''' <summary>
  ''' Offset per added formation in SVG units; the right and down directions multiply it by the
  ''' square root of two, while the diagonal direction uses it as is.
  ''' </summary>
  Public Const FORMATIONSHIFT As Double = 12.0

  ''' <summary>
  ''' Pixel size of the fnt0 class and of the measuring label; the larger txtMB font is 1.5 times
  ''' this, 41.25px with this value.
  ''' </summary>
  Private p_fontSize As Double = 27.5
  Private p_fontFamily As String
  Private p_fontStretch As String
  ''' <summary>
  ''' Attribute text for the enlarged txtMB font; ReplaceFont builds it and CreateBody inserts it.
  ''' It keeps its previous value when ReplaceFont finds no style block.
  ''' </summary>
  Private p_doubleFontString As String
  ''' <summary>
  ''' Maps form id to field id to coordinate name ("x" or "y") to the coordinate as text, exactly as
  ''' read from the positions file.
  ''' </summary>
  Private p_positionDict03 As New Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, String)))
  ''' <summary>
  ''' Created on first use by CreateBody and reused for later symbols.
  ''' </summary>
  Private myColorHandler As ChangeColor = Nothing

  ''' <summary>
  ''' Does no setup; the position dictionary stays empty until LoadPositionDictionary runs.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Picks the font family and stretch that the style block will name, based on the
  ''' WithActiveXWebBrowser setting; an empty stretch makes ReplaceFont leave font-stretch out.
  ''' </summary>
  Public Sub DeclareFontStyle()

    If My.Settings.WithActiveXWebBrowser Then
      p_fontFamily = "ArialNarrow"
      p_fontStretch = ""
    Else
      p_fontFamily = "Arial"
      p_fontStretch = "narrower"
    End If

    ' Text widths are always measured with Arial at p_fontSize pixels on labelTest, whatever
    ' family is chosen above, so GetApproxTextWidth relies on this line having run.
    frmMain.labelTest.Font = New System.Drawing.Font(New System.Drawing.FontFamily("Arial"), CSng(p_fontSize), Drawing.GraphicsUnit.Pixel)


  End Sub

  ''' <summary>
  ''' Returns the finished SVG text, or an empty string when any step throws, because the parts are
  ''' joined only after all of them are built. Errors are logged, and the cursor is restored in
  ''' every case.
  ''' </summary>
  Public Function CreateSymbol() As String

    frmMain.Cursor = Cursors.WaitCursor

    Dim geom, header As String
    Dim symbol As String = String.Empty
    Dim width, height As Double
    Dim xmlHeader As XmlDocument

    Try

      DeclareFontStyle()
      ' The generator record is inserted while the header is still a string, so it is in place
      ' before the header is parsed.
      header = InsertGeneratorTag(frmMain.GeometryHandler.Header03)

      xmlHeader = ConvertHeaderToXml(header)

      width = 0.0

      height = 0.0

      ' Reads width and height from the header as GeometryHandler supplied it, before
      ' AdjustSizeToWindow overwrites them with the preview size; CreateTransformTag uses these
      ' original values as its fallback extent.
      ExtractSizeFromHeader(xmlHeader, width, height)


      AdjustSizeToWindow(xmlHeader)

      header = Geometry.ConvertHeaderToString(xmlHeader)

      ' Must run before the colour check below, which reads ForeColor and GeometryColor03 from the
      ' handler.
      frmMain.GeometryHandler.SearchGeometryColor()

      ' A non-empty ForeColor fills the text only when WithForeColor03 is set; otherwise the text
      ' takes the geometry's own colour.
      If frmMain.GeometryHandler.WithForeColor03 And Not String.IsNullOrEmpty(frmMain.GeometryHandler.ForeColor) Then

        header = ReplaceFont(header, p_fontSize, frmMain.GeometryHandler.ForeColor)

      Else
        header = ReplaceFont(header, p_fontSize, frmMain.GeometryHandler.GeometryColor03)
      End If

      ' CreateBody runs after ReplaceFont because it reads p_doubleFontString.
      geom = CreateBody()
      Dim transformTag As String = CreateTransformTag(width, height)

      symbol &= header

      symbol &= Environment.NewLine
      symbol &= transformTag
      symbol &= Environment.NewLine
      symbol &= geom

      ' Closes the group opened by the transform tag, so the whole body is scaled and translated
      ' together.
      symbol &= "</g>"
      symbol &= Environment.NewLine

      symbol &= My.Settings.SVGEndTag

    Catch ex As Exception
      Logger.Write("Could not create SVG symbol: " & ex.Message, Logger.LEVEL.ERROR)
    Finally
      frmMain.Cursor = Cursors.Default
    End Try

    Return symbol

  End Function

  ''' <summary>
  ''' Builds a record of the current form state, separated by spaces, between the generator begin
  ''' and end settings. It holds product name, version, today's date, language, encoded combo ids,
  ''' checkbox flags, encoded texts, vertical offset, alignment code, colour styles, colours and
  ''' scale. Fields are positional, so their order defines the record.
  ''' </summary>
  Private Function CreateImportTag() As String

    Dim importTag As String = String.Empty
    Dim importTagSeparator As String = " "
    Dim scale As String

    importTag &= My.Settings.SymTaZGeneratorBeginTag

    ' Adds a separator only when the configured begin tag does not already end with a space.
    If Not importTag.EndsWith(importTagSeparator) Then
      importTag &= importTagSeparator
    End If

    importTag &= My.Application.Info.ProductName & importTagSeparator
    importTag &= My.Application.Info.Version.ToString & importTagSeparator
    importTag &= Date.Now.ToString("dd.MM.yyyy") & importTagSeparator

    importTag &= frmMain.LanguageHandler.language & importTagSeparator
    importTag &= Utility.Encode(Utility.GetComboActualId(frmMain.cmboForm03)) & importTagSeparator
    importTag &= Utility.Encode(Utility.GetComboActualId(frmMain.cmboSymbol03)) & importTagSeparator
    importTag &= Utility.Encode(Utility.GetComboActualId(frmMain.cmboHierarchy03)) & importTagSeparator
    importTag &= Utility.Encode(Utility.GetComboActualId(frmMain.cmboCondition03)) & importTagSeparator
    ' VB converts True to -1, so a checked box is written as "-1" and an unchecked one as "0".
    importTag &= CType(frmMain.chkStab03.Checked, Integer) & importTagSeparator
    importTag &= CType(frmMain.chkDotted03.Checked, Integer) & importTagSeparator

    importTag &= Utility.Encode(frmMain.txtLTedge.Text) & importTagSeparator
    importTag &= Utility.Encode(frmMain.txtLT.Text) & importTagSeparator
    importTag &= Utility.Encode(frmMain.txtLM.Text) & importTagSeparator
    importTag &= Utility.Encode(frmMain.txtLB.Text) & importTagSeparator
    importTag &= Utility.Encode(frmMain.txtLBedge.Text) & importTagSeparator

    importTag &= Utility.Encode(frmMain.txtMT.Text) & importTagSeparator
    importTag &= Utility.Encode(frmMain.txtMB.Text) & importTagSeparator
    importTag &= Utility.Encode(frmMain.txtMunderB.Text) & importTagSeparator

    importTag &= Utility.Encode(frmMain.cmboRTedge.Text) & importTagSeparator
    importTag &= Utility.Encode(frmMain.txtRT.Text) & importTagSeparator
    importTag &= Utility.Encode(frmMain.txtRM.Text) & importTagSeparator
    importTag &= Utility.Encode(frmMain.txtRB.Text) & importTagSeparator
    importTag &= Utility.Encode(frmMain.txtRBedge.Text) & importTagSeparator

    importTag &= frmMain.nmrVertikalFreitext03.Value.ToString() & importTagSeparator

    ' Alignment code: 0 for left, 1 for center and 2 otherwise, which covers both the right button
    ' and no button checked.
    If frmMain.rdoLeft03.Checked Then
      importTag &= "0" & importTagSeparator
    ElseIf frmMain.rdoCenter03.Checked Then
      importTag &= "1" & importTagSeparator
    Else
      importTag &= "2" & importTagSeparator
    End If
    importTag &= Utility.Encode(Utility.GetComboActualId(frmMain.cmboColorStyle03)) & importTagSeparator
    importTag &= Utility.Encode(Utility.GetComboActualId(frmMain.cmboColorStyleBabs03)) & importTagSeparator
    importTag &= Utility.Encode(frmMain.GeometryHandler.ForeColor) & importTagSeparator
    importTag &= Utility.Encode(frmMain.GeometryHandler.BackColor) & importTagSeparator


    If frmMain.chkAutomaticScale.Checked Then

      scale = "auto"
    Else

      scale = frmMain.txtFactor03.Text

    End If

    ' The scale is the last field and has no trailing separator, so it runs straight into the end
    ' tag text.
    importTag &= scale

    importTag &= My.Settings.SymTaZGeneratorEndTag

    Return importTag

  End Function

  ''' <summary>
  ''' Puts the record from CreateImportTag into the header. It replaces an existing generator span
  ''' or, if there is none, places the record after the XML declaration. A header with neither, or
  ''' any exception here, returns the header unchanged; an exception from CreateImportTag itself is
  ''' not caught here and reaches CreateSymbol.
  ''' </summary>
  Private Function InsertGeneratorTag(ByVal header As String) As String

    Dim newHeader As String = String.Empty
    Dim begin, thismatch As Integer
    Dim generatorTag, replacedHeaderFirstPart, replacedHeaderLastPart As String

    generatorTag = CreateImportTag()

    Try

      ' Case is ignored by lowering both the header and the tag, and the index found is then used
      ' on the original header.
      begin = header.ToLower().IndexOf(My.Settings.OriginalGeneratorBeginTag.ToLower)
      If begin > -1 Then

        'found a generator tag in the SVG header, check if this tag has already been processed
        thismatch = header.Substring(begin).ToLower().IndexOf(My.Settings.OriginalGeneratorEndTag.ToLower)

        ' The end tag is searched only from the begin tag onward, so adding begin makes the index
        ' absolute. A begin tag with no following end tag falls through to the declaration case.
        If thismatch > -1 Then

          thismatch += begin

          'Start replace part
          replacedHeaderFirstPart = header.Substring(0, begin)
          ' Everything from the begin tag through the end of the end tag is dropped, and the new
          ' record replaces it on its own line.
          replacedHeaderLastPart = header.Substring(thismatch + My.Settings.OriginalGeneratorEndTag.Length)

          newHeader = replacedHeaderFirstPart & Environment.NewLine & generatorTag & Environment.NewLine & replacedHeaderLastPart

        End If


      End If

      If String.IsNullOrEmpty(newHeader) Then
        'If Not tags could be found, insert after header

        begin = header.ToLower().IndexOf("""?>")
        ' Finds the first quote followed by "?>", which closes the last declaration attribute. For
        ' a header starting with <?xml version="1.0"?>, adding 3 puts the record right after the
        ' declaration.
        If begin > -1 Then

          replacedHeaderFirstPart = header.Substring(0, begin + 3)
          replacedHeaderLastPart = header.Substring(begin + 3)

          newHeader = replacedHeaderFirstPart & Environment.NewLine & generatorTag & Environment.NewLine & replacedHeaderLastPart


        Else

          'If Not tags could be found, well, then no tags could be inserted.
          newHeader = header
        End If

      End If

    Catch ex As Exception

      Logger.Write("Could not replace generator tag in SVG header: " & ex.Message, Logger.LEVEL.WARNING)
      newHeader = header

    End Try

    Return newHeader

  End Function

  ''' <summary>
  ''' Reads the root element's width and height into the ByRef arguments; width="210px" gives 210.
  ''' </summary>
  Private Sub ExtractSizeFromHeader(ByVal myXMLHeader As XmlDocument, ByRef width As Double, ByRef height As Double)

    Dim elementHeight, elementWidth As String
    Dim elem As System.Xml.XmlElement

    elem = myXMLHeader.DocumentElement

    ' The root needs width and height attributes; a missing one throws. Only a "px" suffix is
    ' stripped, so any other unit makes the parse fail. SVG numbers use a decimal point whatever
    ' the culture.
    elementWidth = elem.Attributes("width").InnerXml.ToLower
    elementHeight = elem.Attributes("height").InnerXml.ToLower

    width = Double.Parse(elementWidth.Replace("px", ""), CultureInfo.InvariantCulture)

    height = Double.Parse(elementHeight.Replace("px", ""), CultureInfo.InvariantCulture)

  End Sub

  ''' <summary>
  ''' XmlAttributeCollection.Append replaces an attribute of the same name, so setting width or
  ''' height overwrites the existing value instead of adding a second one.
  ''' </summary>
  Private Sub SetAttribute(ByRef node As XmlNode, ByVal name As String, ByVal value As String)

    Dim attribute As XmlAttribute = node.OwnerDocument.CreateAttribute(name)

    attribute.Value = value

    node.Attributes.Append(attribute)

  End Sub

  ''' <summary>
  ''' Makes the first svg element exactly the size of the preview control, with a viewBox of the
  ''' same size so one SVG unit equals one pixel; a 400 by 300 control gives "0 0 400 300". The zoom
  ''' itself is left to the transform group. A document without an svg element makes Item(0) return
  ''' Nothing, and SetAttribute then throws.
  ''' </summary>
  Private Sub AdjustSizeToWindow(ByVal xmlHeader As XmlDocument)
    Dim tag As XmlNode

    Dim viewboxHeight As Integer
    Dim viewboxWidth As Integer
    Dim windowHeight As Integer
    Dim windowWidth As Integer

    tag = xmlHeader.GetElementsByTagName("svg").Item(0)

    windowWidth = SVGPreview.SVGControl.Width
    windowHeight = SVGPreview.SVGControl.Height

    viewboxHeight = windowHeight
    viewboxWidth = windowWidth

    SetAttribute(tag, "viewBox", "0 0 " & viewboxWidth.ToString() & " " & viewboxHeight.ToString())
    ' Aligns the content top-left and keeps its proportions when the viewer size differs from the
    ' viewBox.
    SetAttribute(tag, "preserveAspectRatio", "xMinYMin meet")

    SetAttribute(tag, "style", "overflow:visible;enabled-background:new 0 0 " & viewboxWidth.ToString() & " " & viewboxHeight.ToString() & ";")

    SetAttribute(tag, "width", viewboxWidth.ToString())
    SetAttribute(tag, "height", viewboxHeight.ToString())

  End Sub

  ''' <summary>
  ''' Replaces the whole style block, from the start of StyleBeginTag to the end of StyleEndTag,
  ''' with a block that holds only the fnt0 class. If either tag is missing or the end tag comes
  ''' first, the header is returned as is and p_doubleFontString is not updated. The ByRef arguments
  ''' are only read.
  ''' </summary>
  Private Function ReplaceFont(ByVal myHeader As String, ByRef myFontSize As Double, ByRef myFontColor As String) As String

    Dim newHeader As String = myHeader
    Dim fonttemplate As String
    Dim replacedHeaderFirstPart, replacedHeaderLastPart As String
    Dim begin, last As Integer

    begin = myHeader.IndexOf(My.Settings.StyleBeginTag)
    last = myHeader.IndexOf(My.Settings.StyleEndTag)

    If begin > -1 And last > -1 And begin < last Then
      ' An empty stretch, the ActiveX browser case of DeclareFontStyle, leaves font-stretch out of
      ' both the class and the attribute string.
      If p_fontStretch = "" Then

        fonttemplate = My.Settings.StyleBeginTag &
                       Environment.NewLine &
                       ".fnt0 {font-weight:bold;font-size:" & myFontSize.ToString(CultureInfo.InvariantCulture) &
                            "px;font-family:'" & p_fontFamily & "';fill:" & myFontColor & "}" &
                       Environment.NewLine &
                       My.Settings.StyleEndTag
        ' The same font as fnt0, written as presentation attributes at 1.5 times the size (27.5
        ' becomes 41.25px); CreateBody uses it for txtMB on some forms.
        p_doubleFontString = "font-weight=""bold"" font-size=""" & (myFontSize * 1.5).ToString(CultureInfo.InvariantCulture) &
                             "px"" font-family=""'" & p_fontFamily & "'"" fill=""" & myFontColor & """"

      Else


        fonttemplate = My.Settings.StyleBeginTag &
                       Environment.NewLine &
                       ".fnt0 {font-weight:bold;font-size:" & myFontSize.ToString(CultureInfo.InvariantCulture) &
                            "px;font-family:'" & p_fontFamily &
                            "';font-stretch:" & p_fontStretch &
                            ";fill:" & myFontColor & "}" &
                       Environment.NewLine &
                       My.Settings.StyleEndTag
        p_doubleFontString = "font-weight=""bold"" font-size=""" & (myFontSize * 1.5).ToString(CultureInfo.InvariantCulture) &
                             "px"" font-family=""'" & p_fontFamily &
                             "'"" font-stretch=""" & p_fontStretch &
                             """ fill=""" & myFontColor & """"


      End If

      replacedHeaderFirstPart = myHeader.Substring(0, begin)
      replacedHeaderLastPart = myHeader.Substring(last + My.Settings.StyleEndTag.Length)

      newHeader = replacedHeaderFirstPart & fonttemplate & replacedHeaderLastPart
    End If

    Return newHeader

  End Function

  ''' <summary>
  ''' The header ends with an open svg element, so the end tag is appended to make a well-formed
  ''' document. LoadXml throws on anything still malformed, and CreateSymbol catches it. With
  ''' XmlResolver set to Nothing, no external DTD or entity is fetched while loading.
  ''' </summary>
  Private Function ConvertHeaderToXml(ByVal stringHeader As String) As XmlDocument

    'Add SVG TAG
    If Not (stringHeader.EndsWith(My.Settings.SVGEndTag)) Then
      stringHeader &= My.Settings.SVGEndTag
    End If

    Dim myXmlHeader As New XmlDocument With {
      .XmlResolver = Nothing
    }
    myXmlHeader.LoadXml(stringHeader)

    Return myXmlHeader

  End Function

  ''' <summary>
  ''' Returns the opening group tag that scales and shifts the whole body, and reports the scale
  ''' back to frmMain. When the selected form has positions, the extent comes from the text layout:
  ''' height from the lowest middle text, width from the two bottom edge positions plus how far
  ''' texts stick out on each side. Without positions, the header's original width and height are
  ''' used. A missing key in the form's dictionary throws KeyNotFoundException, and so does a null
  ''' SelectedItem; CreateSymbol catches both.
  ''' </summary>
  Private Function CreateTransformTag(ByVal width As Double, ByVal height As Double) As String

    Dim actualId As String = CType(frmMain.cmboForm03.SelectedItem, ComboItem).id

    Dim myDict As Dictionary(Of String, Dictionary(Of String, String))

    Dim scale As Double
    Dim translateX As Double = 0
    ' The shared setting is reset to 0 on every call and set again only when a left edge position
    ' exists.
    My.Settings.getXtranslate = translateX
    Dim leftOverhang As Double

    If p_positionDict03.ContainsKey(actualId) Then



      myDict = p_positionDict03(actualId)
      '*** remove Bab Text if chkStab03 is true and correct the height of svg by this
      If frmMain.GeometryHandler.WithStab03 And frmMain.chkStab03.Checked = True Then
        ' When WithStab03 is set and chkStab03 is checked, the middle texts are ignored and the
        ' header height grows only by the vertical formation shift.
        height = ShiftPositionForAddFormations(height, YCOORD)

      Else

        ' The lowest middle text sets the height. It starts from txtMunderB's left position and
        ' falls back to txtMB's when that is zero or either text is empty, then adds the vertical
        ' free text offset. For a y of 150, no formations and an offset of 5, height becomes 150 +
        ' 5 + 10 = 165.
        Dim yMunderB As Double = ShiftPositionForAddFormations(Double.Parse(myDict("txtMunderB_left")(YCOORD), CultureInfo.InvariantCulture), YCOORD)

        If yMunderB = 0 Or frmMain.txtMunderB.Text = "" Or frmMain.txtMB.Text = "" Then
          yMunderB = ShiftPositionForAddFormations(Double.Parse(myDict("txtMB_left")(YCOORD), CultureInfo.InvariantCulture), YCOORD)
        End If

        If Not yMunderB = 0 And Not frmMain.txtMB.Text = "" And frmMain.nmrVertikalFreitext03.Value > 0 Then
          yMunderB = yMunderB + CDbl(frmMain.nmrVertikalFreitext03.Value)

        End If


        If yMunderB <> 0 Then
          ' Leaves ten units of margin below the baseline of the lowest text; when no middle
          ' position is set, the header height stays.
          height = yMunderB + 10
        End If

      End If
      '***

      Dim xLeftEdgePos = Double.Parse(myDict("txtLBedge")(XCOORD), CultureInfo.InvariantCulture)
      Dim xRightEdgePos = Double.Parse(myDict("txtRBedge")(XCOORD), CultureInfo.InvariantCulture)

      leftOverhang = 0
      Dim rightOverhang As Double = 0
      Dim LeftText, RightText As String

      ' String.Contains is case-sensitive, so only keys with an upper-case L count as left and
      ' keys with an upper-case R as right; keys such as "txtMB_left" match neither branch.
      For Each element In myDict.Keys

        If element.Contains("L") Then

          LeftText = ""

          If element = "txtLTedge" And frmMain.GeometryHandler.WithTxtLTedge Then
            LeftText = frmMain.txtLTedge.Text
          ElseIf element = "txtLT" And frmMain.GeometryHandler.WithTxtLT Then
            LeftText = frmMain.txtLT.Text
          ElseIf element = "txtLM" And frmMain.GeometryHandler.WithTxtLM Then
            LeftText = frmMain.txtLM.Text
          ElseIf element = "txtLB" And frmMain.GeometryHandler.WithTxtLB Then
            LeftText = frmMain.txtLB.Text
          ElseIf element = "txtLBedge" And frmMain.GeometryHandler.WithTxtLBedge Then
            LeftText = frmMain.txtLBedge.Text
          End If

          ' Left texts are end-anchored at their x, so the widest enabled one shows how far the
          ' content reaches left of its anchor.
          leftOverhang = Math.Max(GetApproxTextWidth(LeftText), leftOverhang)

        ElseIf element.Contains("R") Then

          RightText = ""

          If element = "cmboRTedge" And frmMain.GeometryHandler.WithCmboRTedge Then
            RightText = frmMain.cmboRTedge.Text
          ElseIf element = "txtRT" And frmMain.GeometryHandler.WithTxtRT Then
            RightText = frmMain.txtRT.Text
          ElseIf element = "txtRM" And frmMain.GeometryHandler.WithTxtRM Then
            RightText = frmMain.txtRM.Text
          ElseIf element = "txtRB" And frmMain.GeometryHandler.WithTxtRB Then
            RightText = frmMain.txtRB.Text
          ElseIf element = "txtRBedge" And frmMain.GeometryHandler.WithTxtRBedge Then
            RightText = frmMain.txtRBedge.Text
          End If

          ' rightOverhang collects the widest right-side text, widened by the X formation shift
          ' because CreateBody moves right texts by that shift.
          rightOverhang = Math.Max(ShiftPositionForAddFormations(GetApproxTextWidth(RightText), XCOORD), rightOverhang)

        End If

      Next element

      ' Only the three middle texts are checked here, each against the distance between the two
      ' bottom edges.
      Dim myMiddleDictionary As New LinkedList(Of String)

      myMiddleDictionary.AddLast("txtMT")
      myMiddleDictionary.AddLast("txtMB")
      myMiddleDictionary.AddLast("txtMunderB")
      Dim MiddleText As String
      For Each element In myMiddleDictionary

        MiddleText = ""

        If element = "txtMT" And frmMain.GeometryHandler.WithTxtMT Then
          MiddleText = frmMain.txtMT.Text
        ElseIf element = "txtMB" And frmMain.GeometryHandler.WithTxtMB Then
          MiddleText = frmMain.txtMB.Text
        ElseIf element = "txtMunderB" And frmMain.GeometryHandler.WithTxtMunderB Then
          MiddleText = frmMain.txtMunderB.Text
        End If

        ' Middle-text overhang is computed only when both edge positions are non-zero.
        If (Not xLeftEdgePos = 0) And (Not xRightEdgePos = 0) Then


          Dim ActTextWidth As Double = GetApproxTextWidth(MiddleText)

          Dim edgeTextlen As Double = xRightEdgePos - xLeftEdgePos


          If frmMain.rdoLeft03.Checked Then

            ' A left-aligned text grows to the right, so its excess over the edge span adds only
            ' to the right side; a right-aligned text does the opposite.
            rightOverhang = Math.Max(ActTextWidth - edgeTextlen, rightOverhang)
          ElseIf frmMain.rdoRight03.Checked Then

            leftOverhang = Math.Max(ActTextWidth - edgeTextlen, leftOverhang)
          Else

            ' A centered text, or one with no alignment checked, splits its excess evenly. Edges
            ' at 50 and 250 give a span of 200, so a 260-wide text adds 30 on each side. A text
            ' narrower than the span gives a negative difference, which Math.Max discards.
            Dim difference As Double = (ActTextWidth - edgeTextlen) / 2
            leftOverhang = Math.Max(difference, leftOverhang)
            rightOverhang = Math.Max(difference, rightOverhang)

          End If

        End If
      Next element

      If Not xLeftEdgePos = 0 Then
        ' Moves the leftmost content to x=0: a left edge at 50 and a left overhang of 30 give
        ' translateX = -20.
        translateX = -(xLeftEdgePos - leftOverhang)


        ' The setting receives the edge position alone, without overhang. frmSymOverview is
        ' refreshed only if its window handle already exists.
        My.Settings.getXtranslate = -xLeftEdgePos

        If frmSymOverview.IsHandleCreated Then
          frmSymOverview.refreshfrmSymOverview()
        End If

        If Not xRightEdgePos = 0 Then
          ' Continuing the example with a right edge at 250 and a right overhang of 30, width is
          ' 250 - 50 + 30 + 30 = 260.
          width = xRightEdgePos - xLeftEdgePos + leftOverhang + rightOverhang

        Else
          width = width - translateX
        End If
      Else
        If Not xRightEdgePos = 0 Then
          width = xRightEdgePos + rightOverhang

        End If

      End If

    End If

    'Zusatz für Zoom
    Dim screenWidth As Integer
    Dim screenHeight As Integer

    ' Automatic scaling takes the smaller of the two ratios so the whole extent fits the preview.
    ' For a 400 by 300 control, width 260 and height 165, the ratios are about 1.82 and 1.54, so
    ' the scale is 1.54. A zero width or height gives an infinite ratio rather than an exception.
    If frmMain.chkAutomaticScale.Checked Then

      screenWidth = SVGPreview.SVGControl.Width
      screenHeight = SVGPreview.SVGControl.Height


      If screenHeight / height < screenWidth / width Then
        scale = screenHeight / height
      Else
        scale = screenWidth / width
      End If


    Else

      ' The scale bar stores thousandths, so a value of 1500 means a scale of 1.5.
      scale = CDbl(frmMain.scaleBar03.Value) / 1000

    End If

    ' The factor box shows ten times the scale and the bar gets it back in thousandths, so both
    ' controls follow automatic scaling.
    frmMain.UpdateTxtFactor(scale * 10)
    frmMain.UpdateScaleBar(CInt(scale * 1000))


    ' In an SVG transform list the translate applies to the content before the scale, so the shift
    ' in preview pixels is translateX times scale.
    Return "<g transform=""scale(" & scale.ToString(CultureInfo.InvariantCulture) & ") translate(" & translateX.ToString(CultureInfo.InvariantCulture) & ",0)"">"

  End Function

  ''' <summary>
  ''' Text overload of the Double version below. It parses with the invariant culture, shifts the
  ''' same way and returns invariant text, so a non-numeric value throws FormatException only when a
  ''' shift applies.
  ''' </summary>
  Private Function ShiftPositionForAddFormations(ByVal Koordinate As String, ByVal Achse As String) As String

    If frmMain.GeometryHandler.ExistMoreFormationElement03 Then

      If frmMain.GeometryHandler.MoreFormationRight03 Then
        If Achse = XCOORD Then
          Return (Double.Parse(Koordinate, CultureInfo.InvariantCulture) + (CDbl(frmMain.nmrAddForm03.Value) * FORMATIONSHIFT * Math.Sqrt(2))).ToString(CultureInfo.InvariantCulture)
        Else
          Return Koordinate
        End If
      ElseIf frmMain.GeometryHandler.MoreFormationDown03 Then
        If Achse = XCOORD Then
          Return Koordinate
        Else
          Return (Double.Parse(Koordinate, CultureInfo.InvariantCulture) + (CDbl(frmMain.nmrAddForm03.Value) * FORMATIONSHIFT * Math.Sqrt(2))).ToString(CultureInfo.InvariantCulture)
        End If
      ElseIf frmMain.GeometryHandler.MoreFormationDiag03 Then
        Return (Double.Parse(Koordinate, CultureInfo.InvariantCulture) + (CDbl(frmMain.nmrAddForm03.Value) * FORMATIONSHIFT)).ToString(CultureInfo.InvariantCulture)
      Else
        Return Koordinate
      End If

    Else
      Return Koordinate

    End If

  End Function

  ''' <summary>
  ''' Moves a coordinate according to the number of added formations in nmrAddForm03. Right shifts
  ''' only x and down shifts only y, each by count × 12 × √2; diagonal shifts both axes by count ×
  ''' 12. With 2 formations, right adds about 33.94 and diagonal adds 24. The flags are tested in
  ''' the order right, down, diagonal, and the first one set wins; without
  ''' ExistMoreFormationElement03 nothing moves.
  ''' </summary>
  Private Function ShiftPositionForAddFormations(ByVal Koordinate As Double, ByVal Achse As String) As Double

    If frmMain.GeometryHandler.ExistMoreFormationElement03 Then

      If frmMain.GeometryHandler.MoreFormationRight03 Then
        If Achse = XCOORD Then
          Return Koordinate + (CDbl(frmMain.nmrAddForm03.Value) * FORMATIONSHIFT * Math.Sqrt(2))
        Else
          Return Koordinate
        End If
      ElseIf frmMain.GeometryHandler.MoreFormationDown03 Then
        If Achse = XCOORD Then
          Return Koordinate
        Else
          Return Koordinate + (CDbl(frmMain.nmrAddForm03.Value) * FORMATIONSHIFT * Math.Sqrt(2))
        End If
      ElseIf frmMain.GeometryHandler.MoreFormationDiag03 Then
        Return Koordinate + (CDbl(frmMain.nmrAddForm03.Value) * FORMATIONSHIFT)
      Else
        Return Koordinate
      End If

    Else
      Return Koordinate

    End If

  End Function

  ''' <summary>
  ''' Builds the inner SVG: geometry fragments from GeometryHandler in a fixed layer order,
  ''' recoloured when colours are set, then one text element per enabled field that has a position
  ''' for the selected form. Left texts are end-anchored, right texts are start-anchored and shifted
  ''' like the added formations, and middle texts follow the checked alignment.
  ''' </summary>
  Private Function CreateBody() As String

    Dim body As String = String.Empty
    Dim myDict As Dictionary(Of String, Dictionary(Of String, String))
    Dim geomDottedStab, geomLinedStab, geomZerstoert, geomBeschaedigt, geomStab, geomLOG, geomMoreForm, geomSymbol, geomLined, geomDotted As String

    Dim actualIdHier As String = Utility.GetComboActualId(frmMain.cmboHierarchy03)
    Dim actualIdForm As String = String.Empty
    Dim actualIdCond As String
    Dim actualIdSymbol As String
    Dim addFormAddin As String = String.Empty

    ' The suffix selects the added-formation geometry for the direction, with the same precedence
    ' as ShiftPositionForAddFormations. For 3 formations to the right, the id is the
    ' FormationSchattenGestrichelt or FormationSchattenAusgezogen setting followed by "r_3".
    If frmMain.GeometryHandler.MoreFormationDiag03 Then
      addFormAddin = "q_"
    ElseIf frmMain.GeometryHandler.MoreFormationDown03 Then
      addFormAddin = "u_"
    ElseIf frmMain.GeometryHandler.MoreFormationRight03 Then
      addFormAddin = "r_"
    End If

    If frmMain.nmrAddForm03.Value > 0 Then

      If frmMain.chkDotted03.Checked Then
        actualIdForm = My.Settings.FormationSchattenGestrichelt & addFormAddin & CStr(frmMain.nmrAddForm03.Value)
      Else
        actualIdForm = My.Settings.FormationSchattenAusgezogen & addFormAddin & CStr(frmMain.nmrAddForm03.Value)
      End If
    End If

    actualIdSymbol = Utility.GetComboActualId(frmMain.cmboSymbol03)

    actualIdCond = Utility.GetComboActualId(frmMain.cmboCondition03)

    Dim geomHier As String = frmMain.GeometryHandler.GetHierarchyElement03(actualIdHier)
    ' With no added formations the id is empty; the result is appended only when the count is
    ' above zero.
    geomMoreForm = frmMain.GeometryHandler.GetMoreFormationElement03(actualIdForm)
    geomSymbol = frmMain.GeometryHandler.GetSymbolElement03(actualIdSymbol)

    geomLinedStab = frmMain.GeometryHandler.LinedStab03
    geomDottedStab = frmMain.GeometryHandler.DottedStab03
    geomDotted = frmMain.GeometryHandler.Dotted03
    geomLined = frmMain.GeometryHandler.Lined03

    geomStab = frmMain.GeometryHandler.Stabform03
    geomLOG = frmMain.GeometryHandler.Logistikform03

    geomBeschaedigt = frmMain.GeometryHandler.Beschaedigt03
    geomZerstoert = frmMain.GeometryHandler.Zerstoert03

    'background color handling
    If Not String.IsNullOrEmpty(frmMain.GeometryHandler.BackColor) And (frmMain.GeometryHandler.WithBackColor03) Then
      ' Equal colours clear BackColor on the shared handler, so the next CreateImportTag also
      ' writes it as empty.
      If frmMain.GeometryHandler.ForeColor = frmMain.GeometryHandler.BackColor Then
        Logger.Write("Background color cannot be same as foreground color! Ignored.", Logger.LEVEL.ERROR)
        frmMain.GeometryHandler.BackColor = String.Empty
      Else
        If Me.myColorHandler Is Nothing Then
          Me.myColorHandler = New ChangeColor
        End If
        ' Only the symbol fragment gets the background colour; the other layers keep theirs.
        geomSymbol = myColorHandler.ChangeBackgroundColor(geomSymbol, frmMain.GeometryHandler.BackColor, 0)
      End If
    End If

    body += geomHier
    body += Environment.NewLine
    body += geomSymbol
    body += Environment.NewLine

    ' Layers go in this order: hierarchy, symbol, optional DottedStab03 or LinedStab03, then
    ' exactly one of Dotted03 or Lined03. After those come the optional Stabform03 and
    ' Logistikform03, the added formations and the condition overlay; later layers draw on top.
    If frmMain.chkStab03.Checked Then
      If frmMain.chkDotted03.Checked Then
        body += geomDottedStab
      Else
        body += geomLinedStab
      End If
      body += Environment.NewLine
    End If

    If frmMain.chkDotted03.Checked Then
      body += geomDotted
      body += Environment.NewLine
    Else
      body += geomLined
      body += Environment.NewLine

    End If
    If frmMain.chkStabFo03.Checked Then

      body += geomStab
      body += Environment.NewLine

    End If

    If frmMain.chkLogFo03.Checked Then
      body += geomLOG
      body += Environment.NewLine
    End If

    If frmMain.nmrAddForm03.Value > 0 Then
      body += geomMoreForm
      body += Environment.NewLine
    End If

    ' The condition id is compared exactly to the lower-cased tag settings, so it matches only if
    ' the id is already lower case.
    If actualIdCond.Equals(My.Settings.BeschaedigtTag03.ToLower()) Then
      body += geomBeschaedigt
      body += Environment.NewLine
    ElseIf actualIdCond.Equals(My.Settings.ZerstoertTag03.ToLower()) Then
      body += geomZerstoert
      body += Environment.NewLine
    End If


    If Not String.IsNullOrEmpty(frmMain.GeometryHandler.ForeColor) And (frmMain.GeometryHandler.WithForeColor03) Then

      If Me.myColorHandler Is Nothing Then
        Me.myColorHandler = New ChangeColor
      End If

      ' Applied before any text is appended, so texts keep the fill from the fnt0 class or from
      ' p_doubleFontString.
      body = myColorHandler.ChangeForegroundColor(body, frmMain.GeometryHandler.ForeColor, frmMain.GeometryHandler.GeometryColor03)
    End If

    If p_positionDict03.ContainsKey(CType(frmMain.cmboForm03.SelectedItem, ComboItem).id) Then

      myDict = p_positionDict03(CType(frmMain.cmboForm03.SelectedItem, ComboItem).id)
      Dim nameVarElement As String = ""

      ' Texts are emitted in the key order of the form's dictionary; keys for other alignments or
      ' disabled fields produce nothing.
      For Each nameVarElement In myDict.Keys

        Dim textAlignment As String = "start"
        Dim locationX As String = myDict(nameVarElement)(XCOORD)
        Dim locationY As String = myDict(nameVarElement)(YCOORD)


        If nameVarElement.Contains("L") Then

          textAlignment = "end"

          If nameVarElement = "txtLTedge" And (frmMain.GeometryHandler.WithTxtLTedge) Then
            body &= "<text id=""" & nameVarElement & """ x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtLTedge.Text) & "</text>" & Environment.NewLine
          ElseIf nameVarElement = "txtLT" And (frmMain.GeometryHandler.WithTxtLT) Then
            body &= "<text id=""" & nameVarElement & """ x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtLT.Text) & "</text>" & Environment.NewLine
          ElseIf nameVarElement = "txtLM" And (frmMain.GeometryHandler.WithTxtLM) Then
            body &= "<text id=""" & nameVarElement & """ x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtLM.Text) & "</text>" & Environment.NewLine
          ElseIf nameVarElement = "txtLB" And (frmMain.GeometryHandler.WithTxtLB) Then
            body &= "<text id=""" & nameVarElement & """ x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtLB.Text) & "</text>" & Environment.NewLine
          ElseIf nameVarElement = "txtLBedge" And (frmMain.GeometryHandler.WithTxtLBedge) Then
            body &= "<text id=""" & nameVarElement & """ x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtLBedge.Text) & "</text>" & Environment.NewLine
          End If

        ElseIf nameVarElement.Contains("R") Then

          textAlignment = "start"

          ' Right texts move with the added formations on x, matching the widened right overhang
          ' in CreateTransformTag.
          locationX = ShiftPositionForAddFormations(locationX, XCOORD)

          If nameVarElement = "cmboRTedge" And frmMain.GeometryHandler.WithCmboRTedge Then
            body &= "<text id=""" & nameVarElement & """ x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.cmboRTedge.Text) & "</text>" & Environment.NewLine
          ElseIf nameVarElement = "txtRT" And frmMain.GeometryHandler.WithTxtRT Then
            body &= "<text id=""" & nameVarElement & """ x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtRT.Text) & "</text>" & Environment.NewLine
          ElseIf nameVarElement = "txtRM" And frmMain.GeometryHandler.WithTxtRM Then
            body &= "<text id=""" & nameVarElement & """ x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtRM.Text) & "</text>" & Environment.NewLine
          ElseIf nameVarElement = "txtRB" And frmMain.GeometryHandler.WithTxtRB Then
            body &= "<text id=""" & nameVarElement & """ x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtRB.Text) & "</text>" & Environment.NewLine
          ElseIf nameVarElement = "txtRBedge" And frmMain.GeometryHandler.WithTxtRBedge Then
            body &= "<text id=""" & nameVarElement & """ x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtRBedge.Text) & "</text>" & Environment.NewLine
          End If


        Else

          'Bab Text
          Dim txtMT, txtMB, txtMunderB As String
          txtMT = "txtMT"
          txtMB = "txtMB"
          txtMunderB = "txtMunderB"

          ' Only the key carrying the checked alignment's suffix can match below; with no
          ' alignment checked, the names keep no suffix.
          If frmMain.rdoLeft03.Checked Then

            textAlignment = "start"
            txtMT &= "_left"
            txtMB &= "_left"
            txtMunderB &= "_left"
          ElseIf frmMain.rdoCenter03.Checked Then

            textAlignment = "middle"
            txtMT &= "_middle"
            txtMB &= "_middle"
            txtMunderB &= "_middle"
          ElseIf frmMain.rdoRight03.Checked Then

            textAlignment = "end"
            txtMT &= "_right"
            txtMB &= "_right"
            txtMunderB &= "_right"
          End If

          If (nameVarElement = txtMT And frmMain.GeometryHandler.WithTxtMT) Then
            ' An x of exactly "0" marks an unused position, so the first non-zero of left, middle
            ' and right is taken, with that position's anchor. The test compares text, so "0.0"
            ' would count as set.
            If locationX = "0" Then
              locationX = myDict("txtMT_left")(XCOORD)
              locationY = myDict("txtMT_left")(YCOORD)
              textAlignment = "start"

              If locationX = "0" Then
                locationX = myDict("txtMT_middle")(XCOORD)
                locationY = myDict("txtMT_middle")(YCOORD)
                textAlignment = "middle"

                If locationX = "0" Then
                  locationX = myDict("txtMT_right")(XCOORD)
                  locationY = myDict("txtMT_right")(YCOORD)
                  textAlignment = "end"
                End If
              End If
            End If
            body &= "<text id=""txtMT"" x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtMT.Text) & "</text>" & Environment.NewLine

          ElseIf (nameVarElement = txtMB And frmMain.GeometryHandler.WithTxtMB) Then
            If locationX = "0" Then
              locationX = myDict("txtMB_left")(XCOORD)
              locationY = myDict("txtMB_left")(YCOORD)
              textAlignment = "start"

              If locationX = "0" Then
                locationX = myDict("txtMB_middle")(XCOORD)
                locationY = myDict("txtMB_middle")(YCOORD)
                textAlignment = "middle"

                If locationX = "0" Then
                  locationX = myDict("txtMB_right")(XCOORD)
                  locationY = myDict("txtMB_right")(YCOORD)
                  textAlignment = "end"
                End If
              End If
            End If

            Dim txtMBvertikal As Double
            ' An unparsable y leaves 0, so the text then sits at the vertical offset alone.
            Double.TryParse(locationY, NumberStyles.Float, CultureInfo.InvariantCulture, txtMBvertikal)
            txtMBvertikal = txtMBvertikal + CDbl(frmMain.nmrVertikalFreitext03.Value)
            locationY = txtMBvertikal.ToString(CultureInfo.InvariantCulture) 'reconvert double to String

            ' For these form ids, txtMB gets the 1.5 times larger font attributes and no formation
            ' shift; all other forms use fnt0 and move down with the added formations.
            If ((CType(frmMain.cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Punkthafte_Koordinationspunkt")) Or
                (CType(frmMain.cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Punkthafte_Fuehrungspunkt")) Or
                (CType(frmMain.cmboForm03.SelectedItem, ComboItem).id.Equals("ZivilerAufbau_Organisationen_Formation")) Or
                (CType(frmMain.cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandFreundLeer")) Or
                (CType(frmMain.cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandGegnerLeer")) Or
                (CType(frmMain.cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandNeutralLeer")) Or
                (CType(frmMain.cmboForm03.SelectedItem, ComboItem).id.Equals("MilitaerischerAufbau_Formationen_LandUnbekanntLeer"))) Then




              body &= "<text id=""txtMB"" x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ " & p_doubleFontString & ">" & Utility.Convert(frmMain.txtMB.Text) & "</text>" & Environment.NewLine


            Else
              locationY = ShiftPositionForAddFormations(locationY, YCOORD)
              ' höher ziehen für more formations
              body &= "<text id=""txtMB"" x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtMB.Text) & "</text>" & Environment.NewLine

            End If

          ElseIf (nameVarElement = txtMunderB And frmMain.GeometryHandler.WithTxtMunderB) Then
            ' With txtMB filled, txtMunderB uses its own position. With txtMB empty, it takes
            ' txtMB's position for the checked alignment and so moves up into the empty slot.
            If Not frmMain.txtMB.Text = "" Then

              If locationX = "0" Then
                locationX = myDict("txtMunderB_left")(XCOORD)
                locationY = myDict("txtMunderB_left")(YCOORD)
                textAlignment = "start"

                If locationX = "0" Then
                  locationX = myDict("txtMunderB_middle")(XCOORD)
                  locationY = myDict("txtMunderB_middle")(YCOORD)
                  textAlignment = "middle"

                  If locationX = "0" Then
                    locationX = myDict("txtMunderB_right")(XCOORD)
                    locationY = myDict("txtMunderB_right")(YCOORD)
                    textAlignment = "end"
                  End If
                End If
              End If

            Else

              txtMB = "txtMB"

              If frmMain.rdoLeft03.Checked Then

                textAlignment = "start"
                txtMB &= "_left"
              ElseIf frmMain.rdoCenter03.Checked Then

                textAlignment = "middle"
                txtMB &= "_middle"
              ElseIf frmMain.rdoRight03.Checked Then

                textAlignment = "end"
                txtMB &= "_right"

              End If

              locationX = myDict(txtMB)(XCOORD)
              locationY = myDict(txtMB)(YCOORD)

              If locationX = "0" Then
                locationX = myDict("txtMB_left")(XCOORD)
                locationY = myDict("txtMB_left")(YCOORD)
                textAlignment = "start"

                If locationX = "0" Then
                  locationX = myDict("txtMB_middle")(XCOORD)
                  locationY = myDict("txtMB_middle")(YCOORD)
                  textAlignment = "middle"

                  If locationX = "0" Then
                    locationX = myDict("txtMB_right")(XCOORD)
                    locationY = myDict("txtMB_right")(YCOORD)
                    textAlignment = "end"
                  End If
                End If

              End If

            End If

            ' Unlike txtMB, txtMunderB gets the formation shift but not the vertical free text
            ' offset.
            locationY = ShiftPositionForAddFormations(locationY, YCOORD)
            ' höher ziehen für more formations

            body &= "<text id=""txtMunderB"" x=""" & locationX & """ y=""" & locationY & """ text-anchor=""" & textAlignment & """ class=""fnt0"">" & Utility.Convert(frmMain.txtMunderB.Text) & "</text>" & Environment.NewLine
          End If
        End If
      Next nameVarElement

    End If

    Return body


  End Function

  ''' <summary>
  ''' Fills the position dictionary from the positions file in the data folder and logs any failure
  ''' as critical. ReadPositionFile clears the dictionary first, so an exception part-way leaves it
  ''' partly filled; a missing file leaves the previous content untouched.
  ''' </summary>
  Public Sub LoadPositionDictionary()

    Try
      ReadPositionFile(p_positionDict03, frmMain.DataFolder & My.Settings.TextPositionsFile03)
    Catch ex As Exception
      Logger.Write("Could not load text positions XML ('" & frmMain.DataFolder & My.Settings.TextPositionsFile03 & "') : " & ex.Message,
                                          Logger.LEVEL.CRITICAL)
    End Try

  End Sub

  ''' <summary>
  ''' Reads nodes that have exactly one attribute and a parent named text_positions; that
  ''' attribute's value is the form id. Their children with exactly one attribute become fields
  ''' keyed by its value, and grandchildren named x or y, in any case, give the coordinate texts. A
  ''' repeated form id or field id is skipped so the first wins, but a repeated x or y within one
  ''' field makes Dictionary.Add throw.
  ''' </summary>
  Private Sub ReadPositionFile(ByRef positionsDict As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, String))), ByVal positionsFile As String)

    If IO.File.Exists(positionsFile) Then
      Dim coordinate As XmlNode
      Dim actualFormationId, fieldId As String
      Dim actualXmlTextPosition, actualXmlCoordinates As XmlNode
      Dim xmlTextPositionList As XmlNodeList
      '<text_positions id="">

      positionsDict.Clear()

      xmlTextPositionList = Utility.GetNodeList(Utility.LoadXML(positionsFile, False), My.Settings.GeometryTag)


      For Each actualXmlTextPosition In xmlTextPositionList

        If actualXmlTextPosition.Attributes.Count = 1 And actualXmlTextPosition.ParentNode.Name.Equals("text_positions") Then

          actualFormationId = actualXmlTextPosition.Attributes(0).InnerText
          If Not positionsDict.ContainsKey(actualFormationId) Then
            positionsDict.Add(actualFormationId, New Dictionary(Of String, Dictionary(Of String, String)))
            For Each actualXmlCoordinates In actualXmlTextPosition
              If actualXmlCoordinates.Attributes.Count = 1 Then
                fieldId = actualXmlCoordinates.Attributes(0).InnerText
                If Not positionsDict(actualFormationId).ContainsKey(fieldId) Then
                  positionsDict(actualFormationId).Add(fieldId, New Dictionary(Of String, String))
                  For Each coordinate In actualXmlCoordinates
                    If IsCoordinateValid(coordinate.Name) Then
                      positionsDict(actualFormationId)(fieldId).Add(coordinate.Name.ToLower, coordinate.InnerText)
                    End If
                  Next coordinate
                End If
              End If
            Next actualXmlCoordinates
          End If
        End If
      Next actualXmlTextPosition
    End If

  End Sub

  ''' <summary>
  ''' Accepts only "x" or "y", in any case.
  ''' </summary>
  Private Function IsCoordinateValid(ByVal coordinate As String) As Boolean

    Dim result As Boolean = False

    coordinate = coordinate.ToLower

    If coordinate = XCOORD Or coordinate = YCOORD Then
      result = True
    End If

    Return result

  End Function

  ''' <summary>
  ''' Estimates a text's rendered width by putting it on labelTest and taking 90 percent of the
  ''' label width minus 3; a 100-pixel label gives 87. Null or empty text returns 0 without touching
  ''' the label.
  ''' </summary>
  Private Function GetApproxTextWidth(ByVal text As String) As Double

    Dim result As Double = 0

    If Not String.IsNullOrEmpty(text) Then

      frmMain.labelTest.Text = text

      result = (frmMain.labelTest.Width * 0.9) - 3

    End If

    Return result

  End Function

End Class
