Imports System.Windows.Forms
Imports System.IO
Imports System.Drawing
Imports System.Text

''' <summary>
''' Builds the SVG string from frmMain's current selections and GeometryHandler's geometry, reading
''' and writing form controls directly, so it has to run on the UI thread.
''' </summary>
Public Class SVG

    ''' <summary>
    ''' Stays 0 until FontSize is set. System.Drawing.Font rejects a size of 0, so FontSize has to
    ''' be set before CreateSymbol.
    ''' </summary>
    Private p_fontSize As Integer
    Private p_fontFamily As String = "Arial"
    Private Const ARMEE_95 As String = "Armee95"
    ' classvariable to manage color operations
    Private myColorHandler As ChangeColor = Nothing

    ''' <summary>
    ''' sets the Fontsize for the labels in the symbol
    ''' </summary>
    ''' <value> Integer </value>
    ''' <remarks> changes also the font of the testlabel </remarks>
    Public WriteOnly Property FontSize() As Integer
        Set(ByVal value As Integer)
            p_fontSize = value
            UpdateTestLabel()
        End Set
    End Property

    ''' <summary>
    ''' sets the Font for the labels in the symbol
    ''' </summary>
    ''' <value> string </value>
    ''' <remarks> changes also the font of the testlabel </remarks>
    Public WriteOnly Property FontFamily() As String
        Set(ByVal value As String)
            p_fontFamily = value
            UpdateTestLabel()
        End Set
    End Property

    ''' <summary>
    ''' Updates the font of the testlabel
    ''' </summary>
    ''' <remarks> </remarks>
    Private Sub UpdateTestLabel()
        ' GetApproxTextWidth measures text with this label, so it must carry the current family
        ' and size before any width is taken. The size here is in pixels.
        frmMain.labelTest.Font = New System.Drawing.Font(New System.Drawing.FontFamily(p_fontFamily), CSng(p_fontSize), GraphicsUnit.Pixel)
    End Sub

    ''' <summary>
    ''' Create the SVG symbol with the actual options
    ''' </summary>
    ''' <returns>Symbol as string</returns>
    ''' <remarks></remarks>
    Public Function CreateSymbol() As String

        frmMain.Cursor = Cursors.WaitCursor
        ' Stays empty if any step fails. The error is logged, not rethrown, so callers get an
        ' empty string.
        Dim symbol As String = String.Empty
        ' set font to testLabel 
        UpdateTestLabel()

        Try
            Dim body As String
            Dim header As String
            Dim transform As String
            Dim width As Double
            Dim height As Double
            Dim xTranslation As Double
            Dim yTranslation As Double
            Dim myXMLHeader As System.Xml.XmlDocument

            Try
                ' ------------ Create Ksup Tag and replace Generator Tag ------------
                header = frmMain.GeometryHandler.Header
                ' create ksup tag
                Dim ksup As String = GetImportTag()
                ' replaces the ksup generator tag of the original file with the tag of ksup 
                header = ReplaceGeneratorTag(ksup, header)

                ' ------------ Create Symbol body ------------
                width = 0
                height = 0
                xTranslation = 0
                ' Only the K text alignment in CreateSymbolBody sets the x translation; the y
                ' translation stays 0.
                yTranslation = 0
                myXMLHeader = CreateXMLHeader(header)
                ' The geometry's declared size is the start value that every later width and
                ' height change builds on.
                GetSize(myXMLHeader, width, height)
                ' search the width and height
                body = CreateSymbolBody(width, height, xTranslation, yTranslation)
                ' calculates the positions depending on the font size
                transform = CreateTransformTag(width, height, xTranslation, yTranslation)
                ' SetSize must run after CreateSymbolBody and CreateTransformTag, because both
                ' grow and scale width and height by reference. This way viewBox, width and height
                ' carry the final values.
                SetSize(myXMLHeader, width, height)

                ' convert the new xml to the svg string
                header = GetHeaderFromXML(myXMLHeader)

                ' exchange the styles font size and color
                If frmMain.GeometryHandler.WithForeColor AndAlso Not String.IsNullOrEmpty(frmMain.GeometryHandler.ForeColor) Then

                    ' Text fill follows the foreground color only when foreground coloring is on
                    ' and a color is set; otherwise it uses the geometry color.
                    header = ReplaceFont(header, p_fontSize, frmMain.GeometryHandler.ForeColor)

                Else

                    header = ReplaceFont(header, p_fontSize, frmMain.GeometryHandler.GeometryColor)

                End If

                symbol = symbol + header
                symbol = symbol + Environment.NewLine
                symbol = symbol + transform
                symbol = symbol + Environment.NewLine
                symbol = symbol + body
                ' Closes the g element opened by the transform tag.
                symbol = symbol + "</g>"
                symbol = symbol + Environment.NewLine
                symbol = symbol + My.Settings.SVGEndTag

            Catch ex As Exception

                Logger.Write("Could not create SVG symbol : " & ex.Message, Logger.LEVEL.ERROR)

            End Try
        Finally
            ' Restores the cursor whether or not building succeeded.
            frmMain.Cursor = Cursors.Default
        End Try

        Return symbol

    End Function

    ''' <summary>
    ''' Create a tag with the ksup data
    ''' </summary>
    ''' <returns>Tag with data for the ksup symbol </returns>
    ''' <remarks></remarks>
    Private Function GetImportTag() As String

        ' Field order and count here define the layout of the settings tag embedded for re-import.
        ' Changing either changes what a reader of the tag finds at each position.
        Dim symbolSize As String
        Dim symbol As String = String.Empty

        symbol = symbol + My.Settings.SymTaZGeneratorBeginTag
        ' Guarantees one space between the begin tag and the first field whether or not the
        ' configured tag ends with one.
        If Not symbol.EndsWith(" ") Then
            symbol = symbol + " "
        End If
        symbol = symbol + My.Application.Info.ProductName + " "
        symbol = symbol + My.Application.Info.Version.ToString() + " "
        ' Fixed format, so the date field has the same shape under every culture.
        symbol = symbol + Date.Now.ToString("dd.MM.yyyy") + " "
        symbol = symbol + frmMain.LanguageHandler.language + " "
        symbol = symbol + Utility.Encode(Utility.GetComboActualId(frmMain.cmboForm)) + " "
        symbol = symbol + Utility.Encode(Utility.GetComboActualId(frmMain.cmboSymbol)) + " "
        symbol = symbol + Utility.Encode(Utility.GetComboActualId(frmMain.cmboHierarchy)) + " "
        ' CInt of True is -1 in Visual Basic, so a checked box writes "-1" and an unchecked box
        ' "0".
        symbol = symbol + CStr(CInt(frmMain.chkStab.Checked)) + " "
        symbol = symbol + Utility.Encode(frmMain.txtD.Text) + " "
        symbol = symbol + Utility.Encode(frmMain.txtE.Text) + " "
        symbol = symbol + Utility.Encode(frmMain.txtF.Text) + " "
        symbol = symbol + Utility.Encode(frmMain.txtG.Text) + " "
        symbol = symbol + Utility.Encode(frmMain.txtH.Text) + " "
        symbol = symbol + Utility.Encode(frmMain.txtJ.Text) + " "
        symbol = symbol + Utility.Encode(frmMain.txtK.Text) + " "
        symbol = symbol + Utility.Encode(frmMain.GeometryHandler.ForeColor) + " "
        symbol = symbol + Utility.Encode(frmMain.GeometryHandler.BackColor) + " "
        If frmMain.chkAutomaticScale.Checked Then
            symbolSize = "auto"
        Else
            symbolSize = frmMain.txtFactor.Text
        End If
        symbol = symbol + symbolSize + " "
        symbol = symbol + CStr(CInt(frmMain.chkDotted.Checked))
        symbol = symbol + My.Settings.SymTaZGeneratorEndTag

        Return symbol

    End Function

    ''' <summary>
    ''' Replace in a file the generator tag Tag from the symbol generator with our generator tag
    ''' </summary>
    ''' <param name="importTag"> the tag of the symbol generator </param>
    ''' <param name="header"> the actual header string </param>
    ''' <returns>the updated header</returns>
    ''' <remarks></remarks>
    Private Function ReplaceGeneratorTag(ByVal importTag As String, ByVal header As String) As String

        Dim replaceHeader As String = String.Empty
        Dim beginHeader As String
        Dim endHeader As String
        Dim startInd As Integer
        Dim endInd As Integer

        'retruns the first occurence of the expression beginning from the start position of the expression
        Try
            ' search the begin of the generator tag
            startInd = header.ToLower().IndexOf(My.Settings.OriginalGeneratorBeginTag.ToLower())
            If startInd > -1 Then
                ' search the end of generator tag starting from begin of generator tag
                endInd = header.Substring(startInd).ToLower().IndexOf(My.Settings.OriginalGeneratorEndTag.ToLower())
                If endInd > -1 Then
                    ' set endInd as absolute index
                    endInd = endInd + startInd
                    beginHeader = header.Substring(0, startInd)
                    ' Skipping the full end tag drops the old generator content entirely; only the
                    ' new tag sits between the two parts.
                    endHeader = header.Substring(endInd + My.Settings.OriginalGeneratorEndTag.Length)

                    replaceHeader = beginHeader + Environment.NewLine + importTag + Environment.NewLine + endHeader

                End If

            End If

            If String.IsNullOrEmpty(replaceHeader) Then

                ' generator tag not found, put the tag at the end of Header declaration
                startInd = header.ToLower().IndexOf("""?>")
                If startInd > -1 Then

                    ' 3 is the length of the closing quote, question mark and bracket, so the tag
                    ' goes right after the XML declaration.
                    beginHeader = header.Substring(0, startInd + 3)
                    endHeader = header.Substring(startInd + 3)
                    replaceHeader = beginHeader + Environment.NewLine + importTag + Environment.NewLine + endHeader
                Else

                    ' With neither a generator tag nor a declaration, the header is returned as it
                    ' is and carries no settings tag.
                    replaceHeader = header

                End If

            End If

        Catch ex As Exception
            Logger.Write("Could not replace generator tag in SVG header : " & ex.Message, Logger.LEVEL.WARNING)
            ' On any error the header passes through unchanged, so the symbol is still built, just
            ' without the settings tag.
            replaceHeader = header
        End Try


        Return replaceHeader

    End Function

    ''' <summary>
    ''' gets the size of the given svg image
    ''' </summary>
    ''' <param name="myXMLHeader">the XMLDocument for the SVG image </param>
    ''' <param name="myWidth">the width of the image</param>
    ''' <param name="myHeight">the height of the image</param>
    ''' <remarks></remarks>
    Private Sub GetSize(ByVal myXMLHeader As Xml.XmlDocument, ByRef myWidth As Double, ByRef myHeight As Double)

        Dim myXMlWidth As Xml.XmlNodeList
        Dim width As String
        Dim height As String

        myXMlWidth = myXMLHeader.GetElementsByTagName("svg")
        ' Only the first svg element is read. A missing width or height attribute throws here, and
        ' CreateSymbol then returns an empty string.
        width = myXMlWidth(0).Attributes("width").InnerXml.ToLower()
        height = myXMlWidth(0).Attributes("height").InnerXml.ToLower()
        ' Only a trailing px is removed, after lowering, so "120PX" becomes 120. Any other unit
        ' throws. SVG numbers use a decimal point whatever the culture.
        RemovesFromEnd(width, "px")
        RemovesFromEnd(height, "px")
        myWidth = Double.Parse(width, CultureInfo.InvariantCulture)
        myHeight = Double.Parse(height, CultureInfo.InvariantCulture)

    End Sub

    ''' <summary>
    ''' looks for the SVG tag, adds the missing attributes to the Symbol 
    ''' </summary>
    ''' <param name="myXMLHeader">the XMLDocument for the SVG image </param>
    ''' <param name="myWidth">the width of the image</param>
    ''' <param name="myHeight">the height of the image</param>
    ''' <remarks></remarks>
    Private Sub SetSize(ByVal myXMLHeader As Xml.XmlDocument, ByRef myWidth As Double, ByRef myHeight As Double)

        Dim myXMlWidth As Xml.XmlNodeList
        Dim viewBox As Xml.XmlAttribute
        Dim preserveAspectRatio As Xml.XmlAttribute
        Dim style As Xml.XmlAttribute
        Dim width As Xml.XmlAttribute
        Dim height As Xml.XmlAttribute
        Dim imageHeight As Integer
        Dim imageWidth As Integer

        ' search for the svg tag
        myXMlWidth = myXMLHeader.GetElementsByTagName("svg")

        ' create new attributes
        viewBox = myXMLHeader.CreateAttribute("viewBox")
        preserveAspectRatio = myXMLHeader.CreateAttribute("preserveAspectRatio")
        style = myXMLHeader.CreateAttribute("style")
        width = myXMLHeader.CreateAttribute("width")
        height = myXMLHeader.CreateAttribute("height")

        imageWidth = SVGPreview.SVGControl.Width
        imageHeight = SVGPreview.SVGControl.Height

        viewBox.Value = "0 0 " + myWidth.ToString(CultureInfo.InvariantCulture) + " " + myHeight.ToString(CultureInfo.InvariantCulture)
        preserveAspectRatio.Value = "xMinYMin meet"
        style.Value = "overflow:visible;enabled-background:new 0 0 " + myWidth.ToString(CultureInfo.InvariantCulture) + " " + myHeight.ToString(CultureInfo.InvariantCulture) + ";"
        width.Value = myWidth.ToString(CultureInfo.InvariantCulture)
        height.Value = myHeight.ToString(CultureInfo.InvariantCulture)


        ' addind new attributes to the svg tag
        myXMlWidth(0).Attributes.Append(viewBox)
        myXMlWidth(0).Attributes.Append(preserveAspectRatio)
        myXMlWidth(0).Attributes.Append(style)
        myXMlWidth(0).Attributes.Append(width)
        myXMlWidth(0).Attributes.Append(height)


    End Sub

    ''' <summary>
    ''' exchange the style tag in the SVG header with the new font size
    ''' </summary>
    ''' <param name="myHeader"> the actual header string of the symbol</param>
    ''' <param name="myFontSize">the new font size</param>
    ''' <param name="myFontColor"> the color of the symbol</param>
    ''' <returns>the new header with the new styles</returns>
    ''' <remarks></remarks>
    Private Function ReplaceFont(ByVal myHeader As String, ByRef myFontSize As Integer, ByRef myFontColor As String) As String


        Dim header As String = myHeader
        Dim startIndex As Integer
        Dim endIndex As Integer
        Dim beginStyleTag As String
        Dim endStyleTag As String
        Dim myStyleTag As String

        ' search the beginTag for the style 
        startIndex = myHeader.IndexOf(My.Settings.StyleBeginTag)
        ' search the endTag for the style
        endIndex = myHeader.IndexOf(My.Settings.StyleEndTag)

        ' if we found the begin and end tag for the style then replace the fontsize 
        If startIndex > -1 And endIndex > -1 And startIndex < endIndex Then

            ' Everything between the style tags becomes a single .fnt0 rule, so any other rules
            ' there are dropped. The size is written in pt, while the test label measures in
            ' pixels.
            myStyleTag = My.Settings.StyleBeginTag + ".fnt0 {font-weight:normal;font-size:" + myFontSize.ToString() + "pt;font-family:'" + p_fontFamily + "';fill:" + myFontColor + "}" + My.Settings.StyleEndTag

            beginStyleTag = myHeader.Substring(0, startIndex)
            endStyleTag = myHeader.Substring(endIndex + My.Settings.StyleEndTag.Length)

            ' the new header with the updated font sizes
            header = beginStyleTag + myStyleTag + endStyleTag

        End If

        Return header

    End Function

    ''' <summary>
    ''' Create a XMLDocument for our SVG header
    ''' </summary>
    ''' <param name="myHeader">the SVG header</param>
    ''' <returns>the new XMLDocument</returns>
    ''' <remarks></remarks>
    Private Function CreateXMLHeader(ByVal myHeader As String) As Xml.XmlDocument

        Dim header As String = myHeader
        Dim myXMLHeader As Xml.XmlDocument

        ' add the end tag to the header to get a complete xml document
        If Not myHeader.EndsWith(My.Settings.SVGEndTag) Then
            header = header + My.Settings.SVGEndTag
        End If

        myXMLHeader = New Xml.XmlDocument()
        ''set resolver to nothing to prevent file not found error if an dtd resource reference is included in an xml file
        myXMLHeader.XmlResolver = Nothing
        myXMLHeader.LoadXml(header)


        Return myXMLHeader

    End Function

    ''' <summary>
    ''' Search the header from the given XMLDocument
    ''' </summary>
    ''' <param name="myXMLHeader">XMLDocument</param>
    ''' <returns>the SVG Header as string </returns>
    ''' <remarks></remarks>
    Private Function GetHeaderFromXML(ByVal myXMLHeader As Xml.XmlDocument) As String

        Dim header As String
        header = myXMLHeader.OuterXml
        ' Stripping the end tag again keeps the header open, so the transform group, body and
        ' closing tags can follow in CreateSymbol.
        RemovesFromEnd(header, My.Settings.SVGEndTag)

        Return header

    End Function

    ''' <summary>
    ''' Removes the end from a string
    ''' </summary>
    ''' <param name="myText">the string</param>
    ''' <param name="myEnd"> the end that should be removed</param>
    ''' <remarks></remarks>
    Public Sub RemovesFromEnd(ByRef myText As String, ByVal myEnd As String)

        ' Matching is exact and case-sensitive; text that does not end with myEnd is left
        ' unchanged.
        If myText.EndsWith(myEnd) Then
            myText = myText.Substring(0, myText.Length - myEnd.Length)
        End If

    End Sub


    ''' <summary>
    ''' Create the Transform tag for the final SVG image
    ''' </summary>
    ''' <param name="myWidth"> the width of the image </param>
    ''' <param name="myHeight"> the height of the image </param>
    ''' <param name="myXTranslation"> how many pixel is the symbol translated in x direction</param>
    ''' <param name="myYTRanslation"> how many pixel is the symbol translated in y direction</param>
    ''' <returns>the <g> SVG Tag as string</returns>
    ''' <remarks></remarks>
    Private Function CreateTransformTag(ByRef myWidth As Double, ByRef myHeight As Double, ByRef myXTranslation As Double, ByRef myYTRanslation As Double) As String

        Dim transform As String = String.Empty
        Dim converter As Double = 1.0
        Dim resizeFactor As Double
        Dim symbolHeight As Integer
        Dim symbolWidth As Integer

        ' Armee95 test
        resizeFactor = GetArmee95Factor()
        ' Width and height grow by the hierarchy factor before fitting, so larger Armee95
        ' hierarchies get a smaller fit converter.
        myWidth = myWidth * resizeFactor
        myHeight = myHeight * resizeFactor

        ' calculates the actual scale factor
        If frmMain.chkAutomaticScale.Checked Then
            symbolWidth = SVGPreview.SVGControl.Width
            symbolHeight = SVGPreview.SVGControl.Height
            ' viewBox height percentage
            If (100 / symbolHeight) * myHeight < (100 / symbolWidth) * myWidth Then
                ' width is out of the viewbox first, scale width only
                converter = symbolWidth / myWidth
            Else
                converter = symbolHeight / myHeight
            End If
        Else
            ' get the value from the scaleBar, take a percentage Value and get the converter
            converter = frmMain.scaleBar.Value / 100.0
        End If

        ' update the scale factor box 
        frmMain.SetScaleFactorText(converter)

        'update scale bar
        frmMain.UpdateScaleBar(CInt(converter * 100.0))

        ' add Armee95 factor to the converter
        converter = converter * resizeFactor

        ' In an SVG transform list the rightmost operation applies first, so the translate values
        ' are in unscaled symbol units and get multiplied by the scale. The class fnt0 makes the
        ' texts inside take the style written by ReplaceFont.
        transform = "<g transform=""scale(" + converter.ToString(CultureInfo.InvariantCulture) + ")" + " translate(" + myXTranslation.ToString(CultureInfo.InvariantCulture) + "," + myYTRanslation.ToString(CultureInfo.InvariantCulture) + ")" + """ " + "class=""fnt0"">"
        myWidth = myWidth * converter
        myHeight = myHeight * converter
        ' Keeps the x translation of every build in My.Settings.getXtranslate.
        My.Settings.getXtranslate = myXTranslation

        Return transform

    End Function

    ''' <summary>
    ''' Get the factor for the Armee95 symbol
    ''' </summary>
    ''' <returns>factor dependents from the selected hierarchy</returns>
    ''' <remarks></remarks>
    Private Function GetArmee95Factor() As Double

        Dim factor As Double = 1
        Dim element As String
        Dim hierarchy As String

        ' get the current type
        element = Utility.GetComboActualId(frmMain.cmboType)
        ' if the element is not empty and is ARMEE_95 check the hierarchy
        If Not String.IsNullOrEmpty(element) AndAlso element = ARMEE_95 Then

            ' get the current hierarchy
            hierarchy = Utility.GetComboActualId(frmMain.cmboHierarchy)
            ' if the hierarchy is not empty, set the factor
            If Not String.IsNullOrEmpty(hierarchy) Then
                If hierarchy = "Armee" Then
                    factor = 1.74627
                ElseIf hierarchy = "Armeekorps" Then
                    factor = 1.67164
                ElseIf hierarchy = "Division" Then
                    factor = 1.59701
                ElseIf hierarchy = "Brigade" Then
                    factor = 1.52239
                ElseIf hierarchy = "Regiment" Then
                    factor = 1.37313
                ElseIf hierarchy = "Bataillon" Then
                    factor = 1.29851
                ElseIf hierarchy = "Kompanie" Then
                    factor = 1.22388
                ElseIf hierarchy = "Zug" Then
                    factor = 1.14925
                ElseIf hierarchy = "Gruppe" Then
                    factor = 1.07463
                ElseIf hierarchy = "Trupp" Then
                    factor = 1.0
                End If
            End If
        End If

        Return factor
    End Function


    ''' <summary>
    ''' Gets the Body of the symbol
    ''' </summary>
    ''' <param name="myWidth"> the width of the image </param>
    ''' <param name="myHeight"> the height of the image </param>
    ''' <param name="myXTranslation"> how many pixel is the symbol translated in x direction</param>
    ''' <param name="myYTRanslation"> how many pixel is the symbol translated in y direction</param>
    ''' <returns>the entire symbol body as string</returns>
    ''' <remarks></remarks>
    Private Function CreateSymbolBody(ByRef myWidth As Double, ByRef myHeight As Double, ByRef myXTranslation As Double, ByRef myYTRanslation As Double) As String

        Dim body As String = String.Empty
        Dim symbolElement As String
        Dim hierarchyElement As String
        Dim stab As String
        Dim dashedStab As String
        Dim dashed As String
        Dim lined As String
        Dim textLength As Double
        Dim textHeight As Double
        Dim startX As Double
        Dim pos1 As Double
        Dim pos2 As Double
        Dim pos3 As Double
        Dim pos4 As Double
        Dim length As Integer
        Dim viewBox As Double
        Dim list As List(Of Double)
        Dim translation As Integer
        Dim rightTextWidth As Double
        Dim hierarchy As String = Utility.GetComboActualId(frmMain.cmboHierarchy)
        Dim symbol As String = Utility.GetComboActualId(frmMain.cmboSymbol)

        ' read geometry from xml
        hierarchyElement = frmMain.GeometryHandler.GetHierarchyElement(hierarchy)
        symbolElement = frmMain.GeometryHandler.GetSymbolElement(symbol)
        stab = frmMain.GeometryHandler.LinedStab
        dashedStab = frmMain.GeometryHandler.DottedStab
        dashed = frmMain.GeometryHandler.Dotted
        lined = frmMain.GeometryHandler.Lined
        ' Keeps the geometry's own width and height before any text widens them; the text x
        ' positions below are measured from these.
        textHeight = myHeight
        textLength = myWidth
        startX = 0
        ' if two or more text (G,H,J) are longer, the field must be moved to the right.
        If frmMain.GeometryHandler.WithTextBoxes Then

            list = New List(Of Double)
            list.Add(GetApproxTextWidth(frmMain.txtG.Text) * My.Settings.TextLengthFactor)
            list.Add(GetApproxTextWidth(frmMain.txtH.Text) * My.Settings.TextLengthFactor)
            list.Add(GetApproxTextWidth(frmMain.txtJ.Text) * My.Settings.TextLengthFactor)
            ' G, H and J are drawn right-aligned ending at x = startX, so every geometry group
            ' moves right by the widest of them plus SymbolMargin. All six groups need the same
            ' shift to stay aligned.
            startX = max(list)

            If startX > 0 Then

                translation = CInt(startX + My.Settings.SymbolMargin)
                myWidth = myWidth + translation
                hierarchyElement = MoveGroup(hierarchyElement, translation)
                symbolElement = MoveGroup(symbolElement, translation)
                stab = MoveGroup(stab, translation)
                dashedStab = MoveGroup(dashedStab, translation)
                dashed = MoveGroup(dashed, translation)
                lined = MoveGroup(lined, translation)

            End If
        End If

        ' Step2: if two or more Texts (D,E,F) are longer, the viewbox must be enhanced
        rightTextWidth = 0
        If frmMain.GeometryHandler.WithTextBoxes Then
            list = New List(Of Double)
            list.Add(GetApproxTextWidth(frmMain.txtD.Text))
            list.Add(GetApproxTextWidth(frmMain.txtE.Text))
            list.Add(GetApproxTextWidth(frmMain.txtF.Text))
            rightTextWidth = max(list)

            If rightTextWidth > 0 Then
                ' D, E and F start right of the geometry, so the width grows by the widest of them
                ' plus one margin. Unlike G, H and J, these widths are not multiplied by
                ' TextLengthFactor.
                myWidth = myWidth + rightTextWidth
                myWidth = myWidth + My.Settings.SymbolMargin
            End If

        End If

        ' if K is longer: enhance the viewbox of the svg image 
        If Not String.IsNullOrEmpty(frmMain.txtK.Text) Then

            viewBox = GetApproxTextWidth(frmMain.txtK.Text) * My.Settings.TextLengthFactor

            If frmMain.rdoCenter.Checked Then
                'center bottom
                If viewBox > myWidth Then
                    ' Example: width 100 and a K text 140 wide give xTranslation 20 and width 140,
                    ' which centers the symbol under the text.
                    myXTranslation = (viewBox - myWidth) / 2
                    myWidth = viewBox
                End If

            ElseIf frmMain.rdoLeft.Checked Then
                ' left bottom
                If frmMain.chkStab.Checked Then viewBox = viewBox + 2

                If viewBox > textLength Then
                    If rightTextWidth > 0 Then
                        If viewBox > textLength + My.Settings.SymbolMargin + rightTextWidth Then myWidth = myWidth + (viewBox - (textLength + My.Settings.SymbolMargin + rightTextWidth))
                    Else
                        myWidth = myWidth + (viewBox - textLength)
                    End If
                End If

            ElseIf frmMain.rdoRight.Checked Then
                ' right bottom
                If viewBox > textLength Then
                    ' When G, H or J already shifted the geometry, only the part of K wider than
                    ' geometry, margin and shift together widens the symbol.
                    If startX > 0 Then
                        If viewBox > textLength + My.Settings.SymbolMargin + startX Then
                            length = CInt(viewBox - (textLength + My.Settings.SymbolMargin + startX))
                            ' The excess becomes the x translation, so the start of the
                            ' right-aligned K text stays inside the view on the left.
                            myXTranslation = length
                            myWidth = myWidth + length
                        End If
                    Else
                        length = CInt(viewBox - textLength)
                        myXTranslation = length
                        myWidth = myWidth + length
                    End If
                End If
            End If
        End If


        ' ------------------------------
        ' Symbol contents
        ' 1. background, 2. hierarchie, 3. symbol, 4. stab, 5. verband,
        ' ------------------------------

        ' 1. color the background, when necessary
        If Not String.IsNullOrEmpty(frmMain.GeometryHandler.BackColor) And frmMain.GeometryHandler.WithBackColor Then
            ' Equal colors clear BackColor on GeometryHandler itself, so the background stays off
            ' for later symbols until a new color is set.
            If frmMain.GeometryHandler.ForeColor = frmMain.GeometryHandler.BackColor Then
                Logger.Write("Background color cannot be same as foreground color! Ignored.", Logger.LEVEL.ERROR)
                frmMain.GeometryHandler.BackColor = String.Empty
            Else
                ' One ChangeColor instance is created on first use and reused for every later
                ' symbol.
                If myColorHandler Is Nothing Then
                    myColorHandler = New ChangeColor
                End If
                ' The background is applied to the symbol element only, before the body is
                ' assembled.
                symbolElement = myColorHandler.ChangeBackgroundColor(symbolElement, frmMain.GeometryHandler.BackColor, 0)
            End If
        End If

        ' 2. add hierarchy
        body = body + hierarchyElement
        body = body + Environment.NewLine
        ' 3. add symbol
        body = body + symbolElement
        body = body + Environment.NewLine

        ' 4. add stab - dashed when dotted is checked
        '             - lined otherwise
        If frmMain.chkStab.Checked Then
            If frmMain.chkDotted.Checked Then
                body = body + dashedStab
            Else
                body = body + stab
            End If
            body = body + Environment.NewLine

        End If

        ' 5. add Verband - dashed when dotted is checked
        '                - lined otherwise
        If frmMain.chkDotted.Checked Then
            body = body + dashed
            body = body + Environment.NewLine
        Else
            body = body + lined
            body = body + Environment.NewLine
        End If

        ' number the paths and change color
        If Not String.IsNullOrEmpty(frmMain.GeometryHandler.ForeColor) And frmMain.GeometryHandler.WithForeColor Then
            If myColorHandler Is Nothing Then
                myColorHandler = New ChangeColor
            End If
            ' Runs before the text elements are appended, so it recolors only the geometry. Text
            ' color comes from the fill in the fnt0 style.
            body = myColorHandler.ChangeForegroundColor(body, frmMain.GeometryHandler.ForeColor, frmMain.GeometryHandler.GeometryColor)
        End If

        ' Step2: calculates the positions depending on the font size
        GetPositions(myHeight, pos1, pos2, pos3, pos4)

        ' textbox must have the corresponding svg text in the header
        If frmMain.GeometryHandler.WithTextBoxes Then
            If Not String.IsNullOrEmpty(frmMain.txtD.Text) Then
                ' D, E and F share one x: past the G/H/J shift, the geometry width and a margin on
                ' each side.
                body = body + "<text id=""D"" x=""" + (startX + My.Settings.SymbolMargin + textLength + My.Settings.SymbolMargin).ToString(CultureInfo.InvariantCulture) + """ y=""" + pos1.ToString(CultureInfo.InvariantCulture) + """ class=""fnt0"">" + Utility.Convert(frmMain.txtD.Text) + "</text>" + Environment.NewLine
            End If
            If Not String.IsNullOrEmpty(frmMain.txtE.Text) Then
                body = body + "<text id=""E"" x=""" + (startX + My.Settings.SymbolMargin + textLength + My.Settings.SymbolMargin).ToString(CultureInfo.InvariantCulture) + """ y=""" + pos2.ToString(CultureInfo.InvariantCulture) + """ class=""fnt0"">" + Utility.Convert(frmMain.txtE.Text) + "</text>" + Environment.NewLine
            End If
            If Not String.IsNullOrEmpty(frmMain.txtF.Text) Then
                body = body + "<text id=""F"" x=""" + (startX + My.Settings.SymbolMargin + textLength + My.Settings.SymbolMargin).ToString(CultureInfo.InvariantCulture) + """ y=""" + pos3.ToString(CultureInfo.InvariantCulture) + """ class=""fnt0"">" + Utility.Convert(frmMain.txtF.Text) + "</text>" + Environment.NewLine
            End If
            If Not String.IsNullOrEmpty(frmMain.txtG.Text) Then
                body = body + "<text id=""G"" x=""" + startX.ToString(CultureInfo.InvariantCulture) + """ y=""" + pos1.ToString(CultureInfo.InvariantCulture) + """ text-anchor=""end" + """ class=""fnt0"">" + Utility.Convert(frmMain.txtG.Text) + "</text>" + Environment.NewLine
            End If
            If Not String.IsNullOrEmpty(frmMain.txtH.Text) Then
                body = body + "<text id=""H"" x=""" + startX.ToString(CultureInfo.InvariantCulture) + """ y=""" + pos2.ToString(CultureInfo.InvariantCulture) + """ text-anchor=""end" + """ class=""fnt0"">" + Utility.Convert(frmMain.txtH.Text) + "</text>" + Environment.NewLine
            End If
            If Not String.IsNullOrEmpty(frmMain.txtJ.Text) Then
                body = body + "<text id=""J"" x=""" + startX.ToString(CultureInfo.InvariantCulture) + """ y=""" + pos3.ToString(CultureInfo.InvariantCulture) + """ text-anchor=""end" + """ class=""fnt0"">" + Utility.Convert(frmMain.txtJ.Text) + "</text>" + Environment.NewLine
            End If
        End If
        If Not String.IsNullOrEmpty(frmMain.txtK.Text) Then

            Dim startNumber As Double = 0
            Dim str As String = String.Empty
            If frmMain.rdoCenter.Checked Then
                'center bottom
                startNumber = startX
                If startNumber > 0 Then
                    startNumber = startNumber + My.Settings.SymbolMargin
                End If
                ' CInt rounds half to even, so a width of 105 puts the center at 52.
                startNumber = startNumber + CInt(textLength / 2)
                str = "middle"
            ElseIf frmMain.rdoLeft.Checked Then
                ' left bottom
                If startX > 0 Then
                    startNumber = startX + My.Settings.SymbolMargin
                End If
                If frmMain.chkStab.Checked Then startNumber = startNumber + 2
                str = "start"
            ElseIf frmMain.rdoRight.Checked Then
                ' right bottom
                startNumber = CInt(textLength)
                If startX > 0 Then
                    startNumber = startNumber + (startX + My.Settings.SymbolMargin)
                End If

                str = "end"
            End If
            ' My.Settings.VertikalFreitext moves K down. The height grows separately in
            ' GetPositions by the value of nmrVertikalFreitext.
            pos4 = pos4 + My.Settings.VertikalFreitext
            body = body + "<text id=""K"" x=""" + startNumber.ToString(CultureInfo.InvariantCulture) + """ y=""" + pos4.ToString(CultureInfo.InvariantCulture) + """ text-anchor=""" + str + """ class=""fnt0"">" + Utility.Convert(frmMain.txtK.Text) + "</text>" + Environment.NewLine
        End If

        Return body

    End Function

    ''' <summary>
    ''' Calculates the positions of the text elements
    ''' </summary>
    ''' <param name="myHeight"> the height of the entire symbol </param>
    ''' <param name="pos1"> the position of the first row </param>
    ''' <param name="pos2"> the position of the second row </param>
    ''' <param name="pos3"> the position of the third row </param>
    ''' <param name="pos4"> the position of the text below the symbol (text K) </param>
    ''' <remarks></remarks>
    Private Sub GetPositions(ByRef myHeight As Double, ByRef pos1 As Double, ByRef pos2 As Double, ByRef pos3 As Double, ByRef pos4 As Double)

        Dim form As String = Utility.GetComboActualId(frmMain.cmboForm)
        Dim type As String = Utility.GetComboActualId(frmMain.cmboType)

        If type = ARMEE_95 Then

            ' Rows stack upward from pos3, with a gap of size between them and one font height per
            ' row.
            Dim size As Double = (myHeight * My.Settings.TextFactor - CDbl(p_fontSize) * 3.0) / 2.0

            pos4 = myHeight - 7.0
            pos3 = myHeight - 15.0
            pos2 = pos3 - size - CDbl(p_fontSize) + 2.0
            pos1 = pos2 - size - CDbl(p_fontSize) + 3.0

        ElseIf type = "International" Then

            Dim size As Double = (myHeight * My.Settings.TextFactor - CDbl(p_fontSize) * 3.0) / 2.0
            ' The substring checks on the form id are case-sensitive.
            If form.Contains("unknown") OrElse form.Contains("hostile") OrElse form.Contains("MOOTW") Then
                pos4 = myHeight - 4.0
            Else
                pos4 = myHeight - 7.0
            End If
            pos3 = myHeight - 15.0
            pos2 = pos3 - size - CDbl(p_fontSize) + 1.0
            pos1 = pos2 - size - CDbl(p_fontSize) + 2.0

        ElseIf type = "Verkehr" Or type = "Badges" Or type = "Flaggen" Or type = "Bevoelkerungsschutz" Or type = "Gemeindewappen" Then

            Dim sizePart As Double
            ' For these types the rows sit at the top, middle and bottom of the geometry, and K
            ' goes below it. Example: font 12 gives sizePart 8, so pos1 is 9, pos2 is half the
            ' height plus 4, and pos4 is the height plus 9.
            sizePart = (CDbl(p_fontSize) * 2) / 3
            pos1 = sizePart + 1
            pos2 = myHeight / 2 + (sizePart / 2)
            pos3 = myHeight
            pos4 = myHeight + sizePart + 1

            ' add the text size to the symbol height
            If Not String.IsNullOrEmpty(frmMain.txtK.Text) Then
                ' pos4 is taken from the height before it grows here, so the K row lands in the
                ' added strip.
                myHeight = myHeight + (sizePart + 2)
            End If

            If type = "Bevoelkerungsschutz" Then
                If form.Contains("Gefahren") Then
                    pos4 = pos4 - 10.0
                ElseIf form.Contains("Auswirkung_Schadenereignisse") Then
                    pos4 = pos4 - 6.0
                Else
                    pos4 = pos4 - 4.0
                End If

            ElseIf type = "Badges" Or type = "Flaggen" Or type = "Gemeindewappen" Then
                pos4 = pos4 + 2.0
                myHeight = myHeight + p_fontSize
                ' add 2 pixel for the freetext BouringGradient and for the free text
                If Not String.IsNullOrEmpty(frmMain.txtK.Text) Then
                    myHeight = myHeight + 2
                End If

            ElseIf type = "Verkehr" Then
                myHeight = myHeight + p_fontSize
                ' add 2 pixel for the freetext BouringGradient and for the free text
                If Not String.IsNullOrEmpty(frmMain.txtK.Text) Then
                    myHeight = myHeight + 2
                End If
            End If

        Else

            ' default standard 2525
            Dim size As Double = ((myHeight * My.Settings.TextFactor) - (CDbl(p_fontSize) * 3.0)) / 2.0
            If form.Contains("Gegner") Then
                pos4 = myHeight - 4.0
            Else
                pos4 = myHeight - 7.0
            End If
            ' Example with height 100, TextFactor 0.8 and font 10: size is 25, so pos3 is 85, pos2
            ' is 50 and pos1 is 15.
            pos3 = myHeight - 15.0
            pos2 = pos3 - size - CDbl(p_fontSize)
            pos1 = pos2 - size - CDbl(p_fontSize)
        End If

        ' add the vertical padding to the symbol height
        If frmMain.txtK.Text <> "" And frmMain.nmrVertikalFreitext.Value > 0 Then
            myHeight = myHeight + System.Convert.ToDouble(frmMain.nmrVertikalFreitext.Value)
        End If

    End Sub

    ''' <summary>
    ''' Adds the translation to a SVG group. 
    ''' </summary>
    ''' <param name="oldGroup"> the old SVG group</param>
    ''' <param name="xTranslation"> the translation in pixel </param>
    ''' <param name="yTranslation"> the translation in pixel </param>
    ''' <returns> a new SVG group </returns>
    ''' <remarks></remarks>
    Private Function MoveGroup(ByVal oldGroup As String, Optional ByVal xTranslation As Integer = 0, Optional ByVal yTranslation As Integer = 0) As String

        Dim newGroup As String = oldGroup
        Dim pos As Integer
        Dim translation As String

        ' Empty or null groups come back unchanged.
        If Not String.IsNullOrEmpty(oldGroup) Then
            translation = " transform=""translate(" + xTranslation.ToString() + "," + yTranslation.ToString() + ")"""

            pos = oldGroup.IndexOf(">")
            ' A ">" at index 0 or 1 leaves the string unchanged. Only the first tag gets the
            ' transform, and a self-closing tag gets it before its slash so "/>" stays intact.
            If pos > 1 Then
                If oldGroup.Substring(pos - 1, 1) = "/" Then
                    newGroup = oldGroup.Substring(0, pos - 1) + translation + oldGroup.Substring(pos - 1)
                Else
                    newGroup = oldGroup.Substring(0, pos) + translation + oldGroup.Substring(pos)
                End If
            End If
        End If

        Return newGroup

    End Function

    ''' <summary>
    ''' Gets an approximate length of the text in pixel
    ''' </summary>
    ''' <param name="text"> the text that should be scanned</param>
    ''' <returns>length in pixel</returns>
    ''' <remarks></remarks>
    Private Function GetApproxTextWidth(ByVal text As String) As Double

        Dim lengthPixel As Double = 0

        If Not String.IsNullOrEmpty(text) Then

            ' add the text to the test label and measure length
            frmMain.labelTest.Text = text
            ' Takes the label width right after setting its text, so the label font must be
            ' current; empty text gives 0. Example: a label 50 pixels wide gives 50 * 1.3 - 3 =
            ' 62.
            lengthPixel = frmMain.labelTest.Width * 1.3 - 3

        End If

        Return lengthPixel

    End Function

    ''' <summary>
    ''' Returns the larger value from a list of integers
    ''' </summary>
    ''' <param name="list"> List of Integers </param>
    ''' <returns>the maximum value </returns>
    ''' <remarks></remarks>
    Private Function max(ByVal list As List(Of Double)) As Double

        Dim largest As Integer = Integer.MinValue

        ' Each Double is converted to Int32 here, rounding to the nearest whole number with ties
        ' to even, so 12.5 gives 12 and 13.5 gives 14. An empty list returns Integer.MinValue, but
        ' the callers always pass three values.
        For Each number As Int32 In list
            If number > largest Then
                largest = number
            End If
        Next

        Return largest

    End Function


End Class
