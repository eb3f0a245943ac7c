' Exports the current symbol preview and imports saved SVG files back into the editor. Export
' captures the preview control's window into a bitmap with GDI BitBlt and crops away the
' background-colored margin. The result is copied to the clipboard or saved as BMP, JPEG, PNG, GIF
' or TIFF; any other extension copies the temporary SVG file instead, and printing takes its
' bitmap from a Screenshot callback. Import reads the text between the generator begin and end
' tags of an SVG, splits it on the separator and fills the main form's controls, picking the field
' layout from the form id at position 4. BackColor is shared by cropping, PNG/GIF transparency and
' printing.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Collections.Generic

Public Class ImportExport
    ''' <summary>
    ''' Maps the numeric form index used by old generator tags (version digit below 2) to a form id.
    ''' Filled only by LoadCompatibilityXML.
    ''' </summary>
    Private p_formCompatibilityDict As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Maps old numeric hierarchy indexes to hierarchy ids, filled by LoadCompatibilityXML.
    ''' </summary>
    Private p_HierarchyCompatibilityDict As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Maps old numeric language indexes to language ids, filled by LoadCompatibilityXML.
    ''' </summary>
    Private p_LanguageCompatibilityDict As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Set only after all three compatibility dictionaries are filled without error, so the XML
    ''' file is read at most once per instance.
    ''' </summary>
    Private p_bDictLoaded As Boolean = False

    Private p_backColor As Color = Color.White
    ''' <summary>
    ''' Color treated as empty background. FindBorders crops it away, PNG and GIF exports make it
    ''' transparent, and Print hands it to Screenshot.
    ''' </summary>
    Public Property BackColor() As Color
        Get
            Return p_backColor
        End Get
        Set(ByVal Value As Color)
            p_backColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Raster operation passed to BitBlt in GetActiveXBitmap so the source pixels are copied
    ''' straight into the bitmap.
    ''' </summary>
    Private Const SRCCOPY As Integer = 13369376
    ''' <summary>
    ''' Hands the bitmap from HandlePrintCallback to PrintDocument_PrintPage, which runs later
    ''' during printDoc.Print.
    ''' </summary>
    Private _tempBitmap As Bitmap = Nothing

    Private Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
    Private Declare Function GetWindowDC Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer

    Public Sub New()
    End Sub

    Public Sub CopyToClipboard()
        Dim b As Bitmap = GetImage()
        ' True keeps the image on the clipboard after the application exits. A failed screenshot
        ' leaves no bitmap and nothing is copied.
        If b IsNot Nothing Then Clipboard.SetDataObject(b, True)
    End Sub

    ''' <summary>
    ''' Printing takes its image from a Screenshot object rather than from GetImage. The bitmap
    ''' arrives in HandlePrintCallback, which opens the print dialog.
    ''' </summary>
    Public Sub Print()
        ''NOTE: screenshot object will get automatically disposed by garbage collector
        Dim ss As New Screenshot(frmMain.TempSVGPath, BackColor)
        ss.GetScreenshot(AddressOf Me.HandlePrintCallback, String.Empty, ImageFormat.Png, True)
    End Sub

    ''' <summary>
    ''' Stores the screenshot before the dialog is shown, because the PrintPage handler has no other
    ''' way to reach it. Cancelling the dialog leaves the bitmap stored but prints nothing.
    ''' </summary>
    Private Sub HandlePrintCallback(ByVal screenshot As Bitmap, ByVal path As String, ByVal type As ImageFormat)
        ''NOTE: screenshot object will get automatically disposed by garbage collector
        _tempBitmap = screenshot

        ''init print
        Dim printDialog As New PrintDialog
        Dim printDoc As New PrintDocument

        ''connect to event
        AddHandler printDoc.PrintPage, AddressOf Me.PrintDocument_PrintPage
        printDialog.Document = printDoc
        printDialog.UseEXDialog = True

        ''print
        Dim result As DialogResult = printDialog.ShowDialog
        If result = Windows.Forms.DialogResult.OK Then
            printDoc.Print()
        End If
    End Sub

    ''' <summary>
    ''' Draws the stored bitmap unscaled at the page's top-left corner as a single page. Without a
    ''' bitmap the print job is cancelled.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        If _tempBitmap IsNot Nothing Then
            e.Graphics.DrawImage(_tempBitmap, 0, 0)
            e.Graphics.Dispose()
            e.HasMorePages = False
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick an SVG file, starting in the document folder only when that folder
    ''' exists, and hands the chosen path to the overload below. Dialog errors are logged, not
    ''' rethrown.
    ''' </summary>
    Public Sub ImportFile()
        Dim fileDialog As New OpenFileDialog
        Try
            Dim myPath As String = GetDocumentPath()
            If Not String.IsNullOrEmpty(myPath) AndAlso Directory.Exists(myPath) Then
                fileDialog.InitialDirectory = GetDocumentPath()
            End If

            fileDialog.RestoreDirectory = True
            fileDialog.Filter = "SVG files (*.svg)|*.svg|All files (*.*)|*.*"
            fileDialog.FilterIndex = 1

            If (fileDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                ImportFile(fileDialog.FileName)
            End If
        Catch ex As Exception
            Logger.Write("Could not open import folder '" & GetDocumentPath() & "' : " & ex.Message, Logger.LEVEL.ERROR)
        End Try
    End Sub

    ''' <summary>
    ''' Pipeline: read the file, cut out the generator tag, fill the form controls, then redraw. Any
    ''' failure along the way, including a short or missing tag, is logged and the display is not
    ''' refreshed. The cursor is reset after the Try block, so it returns to normal on both success
    ''' and failure.
    ''' </summary>
    Public Sub ImportFile(ByVal myFile As String)
        frmMain.Cursor = Cursors.WaitCursor
        Try
            Dim svg As String = LoadFile(myFile)
            Dim generatorTag As String = GetGeneratorTag(svg)
            LoadGeneratorTag(generatorTag)
            frmMain.RefreshDisplay()
        Catch ex As Exception
            Logger.Write("Could not import SVG file ('" & myFile & "') : " & ex.Message, Logger.LEVEL.ERROR)
        End Try
        frmMain.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Finds both tags case-insensitively and returns the text strictly between them. Example:
    ''' begin tag of length 8 found at 10 and end tag at 30 gives start 18 and length 12. If either
    ''' tag is missing, or the end comes before the begin, the result is an empty string.
    ''' </summary>
    Private Function GetGeneratorTag(ByVal mySVG As String) As String
        Dim strgeneratorTag As String = String.Empty

        Dim intbeginIndex As Integer = mySVG.ToLower.IndexOf(My.Settings.SymTaZGeneratorBeginTag.ToLower)
        Dim intEndIndex As Integer = mySVG.ToLower.IndexOf(My.Settings.SymTaZGeneratorEndTag.ToLower)

        ''get tag
        If (intbeginIndex > -1) AndAlso (intEndIndex > -1) AndAlso (intbeginIndex < intEndIndex) Then
            ' The offset comes from the lowercased copy but is applied to the original string,
            ' which assumes lowercasing keeps string lengths unchanged.
            Dim intStart As Integer = intbeginIndex + My.Settings.SymTaZGeneratorBeginTag.Length
            Dim intLength As Integer = intEndIndex - intStart
            strgeneratorTag = mySVG.Substring(intStart, intLength)
        End If

        Return strgeneratorTag
    End Function

    ''' <summary>
    ''' Hides the display while controls are being set, so each control change does not redraw. The
    ''' Finally block turns it back on even when a bad tag throws. The exception still reaches
    ''' ImportFile's handler.
    ''' </summary>
    Private Sub LoadGeneratorTag(ByVal myGeneratorTag As String)
        frmMain.ReadyToDisplay = False

        Try
            ' An empty tag splits into a single element, so elements(4) throws and the import
            ' fails with a log entry.
            Dim elements() As String = myGeneratorTag.Split(CChar(frmMain.SYMTAZ_GENERATOR_SEPARATOR))
            Dim formId As String = elements(4)
            ' Position 4 holds the form id, or Kartuschen.ID for a military cartouche. Its prefix
            ' decides which editor tab is selected and which field layout is read.
            If formId = Kartuschen.ID Then
                Call New Kartuschen().LoadFromImportTag(elements)
            ElseIf frmMain.GeometryHandler.IsRegl03Prefix(formId) Then
                frmMain.tabEditors.SelectedTab = frmMain.tabRegl5200203
                LoadRegl03GeneratorTag(elements)
            Else
                frmMain.tabEditors.SelectedTab = frmMain.tabSymbolEditor
                LoadDiverseGeneratorTag(elements)
            End If
        Finally
            frmMain.ReadyToDisplay = True
        End Try
    End Sub

    ''' <summary>
    ''' Reads the fixed layout at positions 4 to 29 with no length check, so a shorter tag throws
    ''' IndexOutOfRange. Position 4 is the form id, 5 to 7 are symbol, hierarchy and condition, 8
    ''' and 9 are flags, 10 to 22 are texts, 23 is the vertical offset, 24 is the alignment, 25 to
    ''' 28 are colors and 29 is the scale.
    ''' </summary>
    Private Sub LoadRegl03GeneratorTag(ByVal elements() As String)
        ''create all parameters
        Dim myForm As String = Decode(elements(4))

        ''structure
        Dim parts() As String = myForm.Split(CChar(My.Settings.PrefixSeparator))
        ' The structure is the form id's first segment and the group is its first two segments.
        ' Example: with separator "." form "A.B.C" gives structure "A" and group "A.B". A form id
        ' without a separator makes parts(1) throw.
        SetComboId(frmMain.cmboStructure03, parts(0))
        SetComboId(frmMain.cmboStructureGroup03, parts(0) & My.Settings.PrefixSeparator & parts(1))

        ''forms
        SetComboId(frmMain.cmboForm03, myForm)
        SetComboId(frmMain.cmboSymbol03, Decode(elements(5)))
        SetComboId(frmMain.cmboHierarchy03, Decode(elements(6)))
        SetComboId(frmMain.cmboCondition03, Decode(elements(7)))

        ''texts
        frmMain.chkStab03.Checked = Not (elements(8) = "0")
        frmMain.chkDotted03.Checked = Not (elements(9) = "0")
        frmMain.txtLTedge.Text = Decode(elements(10))
        frmMain.txtLT.Text = Decode(elements(11))
        frmMain.txtLM.Text = Decode(elements(12))
        frmMain.txtLB.Text = Decode(elements(13))
        frmMain.txtLBedge.Text = Decode(elements(14))
        frmMain.txtMT.Text = Decode(elements(15))
        frmMain.txtMB.Text = Decode(elements(16))
        frmMain.txtMunderB.Text = Decode(elements(17))
        frmMain.cmboRTedge.Text = Decode(elements(18))
        frmMain.txtRT.Text = Decode(elements(19))
        frmMain.txtRM.Text = Decode(elements(20))
        frmMain.txtRB.Text = Decode(elements(21))
        frmMain.txtRBedge.Text = Decode(elements(22))
        ' Throws on non-numeric text, which aborts the rest of this import.
        frmMain.nmrVertikalFreitext03.Value = CInt(elements(23))

        ''alignment
        If (elements(24) = "0") Then
            frmMain.rdoLeft03.Checked = True
        ElseIf (elements(24) = "1") Then
            frmMain.rdoCenter03.Checked = True
        Else
            frmMain.rdoRight03.Checked = True
        End If

        ''color
        SetComboId(frmMain.cmboColorStyle03, Decode(elements(25)))
        SetComboId(frmMain.cmboColorStyleBabs03, Decode(elements(26)))


        frmMain.GeometryHandler.ForeColor = Decode(elements(27))
        frmMain.GeometryHandler.BackColor = Decode(elements(28))

        Dim strScale As String = elements(29)
        ' "auto" only checks automatic scaling. Any other text is handed to UpdateScaleFactor as
        ' is.
        If (strScale = "auto") Then
            frmMain.chkAutomaticScale.Checked = True
        Else
            frmMain.UpdateScaleFactor(strScale)
        End If
    End Sub

    ''' <summary>
    ''' Positions 0 to 16 are required. Index 17 (scale) and index 18 (dotted flag) are optional and
    ''' read only for newer versions. The version is the first character of element 1, so "3.1"
    ''' gives 3. Versions 2 and up store real ids; older ones store indexes that are translated
    ''' through the compatibility dictionaries.
    ''' </summary>
    Private Sub LoadDiverseGeneratorTag(ByVal elements() As String)
        If elements.Length < 17 Then
            Throw New Exception("SymTaZ header is not valid. Cannot import SVG")
        End If

        Dim strVersion As String = elements(1)
        Dim strLanguage As String = elements(3)
        Dim myForm As String = Decode(elements(4))
        Dim Symbol As String = Decode(elements(5))
        Dim hierarchy As String = Decode(elements(6))

        ''load all the attributes in the listboxes
        Dim intVersion As Integer = CInt(strVersion.Substring(0, 1))
        If (intVersion >= 2) Then
            ''version >= 2.0 uses the real IDs, not indexes anymore
            frmMain.LanguageHandler.language = strLanguage
            SetComboId(frmMain.cmboType, frmMain.GeometryHandler.GetPrefix(myForm))
            SetComboId(frmMain.cmboForm, myForm)
            SetComboId(frmMain.cmboHierarchy, hierarchy)

            ' The scale is applied only when the tag has an 18th element that is not empty.
            ' Otherwise the current scale factor stays as it is.
            If (elements.Length >= 18) Then
                Dim strScale As String = Decode(elements(17))
                If (Not String.IsNullOrEmpty(strScale)) Then
                    frmMain.UpdateScaleFactor(strScale)
                End If
            End If
            If (intVersion >= 4) Then
                frmMain.chkDotted.Checked = CBool(elements(18))
            End If
        Else
            ''verion <= 1.2 uses indexes
            LoadCompatibilityXML()
            frmMain.LanguageHandler.language = GetId(p_LanguageCompatibilityDict, CInt(strLanguage))
            myForm = GetId(p_formCompatibilityDict, CInt(myForm))
            SetComboId(frmMain.cmboType, frmMain.GeometryHandler.GetPrefix(myForm))
            SetComboId(frmMain.cmboForm, myForm)
            SetComboId(frmMain.cmboHierarchy, GetId(p_HierarchyCompatibilityDict, CInt(hierarchy)))
        End If

        SetComboId(frmMain.cmboSymbol, Symbol)
        ' CBool parses the flag text, so a value such as "True" or "1" checks the box. Text it
        ' cannot parse throws.
        frmMain.chkStab.Checked = CBool(elements(7))
        frmMain.txtD.Text = Decode(elements(8))
        frmMain.txtE.Text = Decode(elements(9))
        frmMain.txtF.Text = Decode(elements(10))
        frmMain.txtG.Text = Decode(elements(11))
        frmMain.txtH.Text = Decode(elements(12))
        frmMain.txtJ.Text = Decode(elements(13))
        frmMain.txtK.Text = Decode(elements(14))

        ''color
        Dim strForeColor As String = Decode(elements(15))
        ' Values shorter than six characters leave the current color unchanged. A value without a
        ' leading hash gets one added, so "FF0000" becomes "#FF0000".
        If Not String.IsNullOrEmpty(strForeColor) AndAlso strForeColor.Length >= 6 Then
            If strForeColor.StartsWith("#") Then
                frmMain.GeometryHandler.ForeColor = strForeColor
            Else
                frmMain.GeometryHandler.ForeColor = "#" & strForeColor
            End If
        End If
        Dim strBackColor As String = Decode(elements(16))
        If Not String.IsNullOrEmpty(strBackColor) AndAlso strBackColor.Length >= 6 Then
            If strBackColor.StartsWith("#") Then
                frmMain.GeometryHandler.BackColor = strBackColor
            Else
                frmMain.GeometryHandler.BackColor = "#" & strBackColor
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every node under the geometry tag is read by attribute position, not by name: attribute 0 is
    ''' the type (compared case-insensitively), 1 the integer index and 2 the id. Types other than
    ''' form, hierarchy and language are ignored. A repeated index within one type makes
    ''' Dictionary.Add throw, and the loaded flag stays False, so the next call rebuilds all three
    ''' dictionaries from scratch.
    ''' </summary>
    Private Sub LoadCompatibilityXML()
        If Not p_bDictLoaded Then
            p_formCompatibilityDict = New Dictionary(Of Integer, String)
            p_HierarchyCompatibilityDict = New Dictionary(Of Integer, String)
            p_LanguageCompatibilityDict = New Dictionary(Of Integer, String)
            Dim xmlDoc As System.Xml.XmlDocument = LoadXML(frmMain.DataFolder + My.Settings.CompatibilityFile, False)
            Dim nl As System.Xml.XmlNodeList = GetNodeList(xmlDoc, My.Settings.GeometryTag)
            Dim node As System.Xml.XmlNode
            Dim type As String
            Dim id As Integer
            Dim value As String
            For Each node In nl
                type = node.Attributes.Item(0).InnerText.ToLower
                id = CInt(node.Attributes.Item(1).InnerText)
                value = node.Attributes.Item(2).InnerText

                If type = "form" Then
                    p_formCompatibilityDict.Add(id, value)
                ElseIf type = "hierarchy" Then
                    p_HierarchyCompatibilityDict.Add(id, value)
                ElseIf type = "language" Then
                    p_LanguageCompatibilityDict.Add(id, value)
                End If
            Next
            p_bDictLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string for a key that is absent instead of throwing.
    ''' </summary>
    Private Function GetId(ByVal myDict As Dictionary(Of Integer, String), ByVal myKey As Integer) As String
        Dim strId As String = String.Empty
        If myDict.ContainsKey(myKey) Then
            strId = myDict.Item(myKey)
        End If
        Return strId
    End Function

    ''' <summary>
    ''' The dialog stage builds the filter, defaults the name from GetSaveFileName and appends a
    ''' missing extension. The save stage then picks the output by the final extension. Cancelling
    ''' leaves strSavePath empty, so nothing is written.
    ''' </summary>
    Public Sub SaveAs()
        Dim fileDialog As New SaveFileDialog
        Dim strSavePath As String = String.Empty
        Try
            Dim myPath As String = GetDocumentPath()
            If Not String.IsNullOrEmpty(myPath) AndAlso Directory.Exists(myPath) Then
                fileDialog.InitialDirectory = GetDocumentPath()
            End If

            fileDialog.RestoreDirectory = True
            fileDialog.FileName = Me.GetSaveFileName()
            ' Keys start at 1 so that they match the dialog's 1-based FilterIndex, which is used
            ' below to look up the chosen type.
            Dim colFileTypes As Dictionary(Of Integer, CExtention) = New Dictionary(Of Integer, CExtention)
            colFileTypes.Add(1, New CExtention("SVG files (*.svg)|*.svg", ".svg"))
            colFileTypes.Add(2, New CExtention("PNG files (*.png)|*.png", ".png"))
            colFileTypes.Add(3, New CExtention("GIF files (*.gif)|*.gif", ".gif"))
            colFileTypes.Add(4, New CExtention("BMP files (*.bmp)|*.bmp", ".bmp"))
            colFileTypes.Add(5, New CExtention("JPEG files (*.jpg;*.jpeg)|*.jpg;*.jpeg", ".jpg|.jpeg"))
            colFileTypes.Add(6, New CExtention("All files (*.*)|*.*", ""))
            Dim strFilter As String = String.Empty
            Dim i As Integer = 0
            ' Joins the description pairs with "|" into one filter string, so the six entries give
            ' twelve "|"-separated parts and no trailing separator.
            For i = 1 To colFileTypes.Count
                strFilter = strFilter & colFileTypes(i).Description
                If (i < colFileTypes.Count) Then
                    strFilter = strFilter & "|"
                End If
            Next
            fileDialog.Filter = strFilter
            fileDialog.FilterIndex = 1


            If (fileDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                strSavePath = fileDialog.FileName

                '' if extension is missing, add it
                Dim arrExt() As String = colFileTypes(fileDialog.FilterIndex).Extention.Split("|"c)
                If arrExt IsNot Nothing AndAlso arrExt.Length > 0 AndAlso Not String.IsNullOrEmpty(arrExt(0)) Then
                    Dim bExtFound As Boolean = False

                    For Each strExt As String In arrExt
                        ' EndsWith here is case-sensitive, unlike the later Select Case, which
                        ' lowercases the extension.
                        If strSavePath.EndsWith(strExt) Then
                            bExtFound = True
                            Exit For
                        End If
                    Next
                    If Not bExtFound Then
                        strSavePath = strSavePath & arrExt(0)
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.Write("Could not open export folder '" & GetDocumentPath() & "' : " & ex.Message, Logger.LEVEL.ERROR)
        End Try

        If Not String.IsNullOrEmpty(strSavePath) Then
            ' Formats are chosen by the final extension, not by the filter. A ".tif" or ".tiff"
            ' name typed under "All files" is saved as TIFF, and an unknown or missing extension
            ' copies the temporary SVG file over the target.
            Dim strExtention As String = IO.Path.GetExtension(strSavePath)
            Try
                Select Case strExtention.ToLower
                    Case ".bmp"
                        Dim bmp As Bitmap = GetImage()
                        bmp.Save(strSavePath, ImageFormat.Bmp)
                        bmp.Dispose()
                    Case ".jpg", ".jpeg"
                        Dim bmp As Bitmap = GetImage()
                        bmp.Save(strSavePath, ImageFormat.Jpeg)
                        bmp.Dispose()
                    Case ".png"
                        Dim bmp As Bitmap = GetImage()
                        ' For PNG, pixels exactly equal to BackColor get alpha 0.
                        bmp.MakeTransparent(BackColor)
                        bmp.Save(strSavePath, ImageFormat.Png)
                        bmp.Dispose()
                    Case ".gif"
                        Dim bmp As Bitmap = GetImage()
                        ' The GIF encoder cannot take MakeTransparent directly, so the palette is
                        ' rewritten instead. On failure the untouched input bitmap comes back and
                        ' is saved as an opaque GIF.
                        bmp = MakeGifTransparent(bmp, BackColor)
                        bmp.Save(strSavePath, ImageFormat.Gif)
                        bmp.Dispose()
                    Case ".tiff", ".tif"
                        Dim bmp As Bitmap = GetImage()
                        bmp.Save(strSavePath, ImageFormat.Tiff)
                        bmp.Dispose()
                    Case Else
                        IO.File.Copy(frmMain.TempSVGPath, strSavePath, True)
                End Select
            Catch ex As Exception
                ' A failed screenshot leaves no bitmap to save.
                Logger.Write("Could not save '" & strSavePath & "' : " & ex.Message, Logger.LEVEL.ERROR)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the default name from the translated texts of the selected combo items, joined by
    ''' "_". The hierarchy part is added only when its id is not empty, and a structure group shown
    ''' as "-" is skipped. The stab and dotted captions are added only when they are both visible
    ''' and checked. The condition is added whenever its combo is visible. Other tabs give an empty
    ''' name.
    ''' </summary>
    Private Function GetSaveFileName() As String
        Dim strFilename As String = String.Empty

        If frmMain.tabEditors.SelectedTab.Name.Equals(frmMain.tabSymbolEditor.Name) Then
            strFilename += CType(frmMain.cmboForm.SelectedItem, ComboItem).Translation
            strFilename += "_"
            strFilename += CType(frmMain.cmboSymbol.SelectedItem, ComboItem).Translation
            If Not String.IsNullOrEmpty(CType(frmMain.cmboHierarchy.SelectedItem, ComboItem).id) Then
                strFilename += "_"
                strFilename += CType(frmMain.cmboHierarchy.SelectedItem, ComboItem).Translation
            End If
        ElseIf frmMain.tabEditors.SelectedTab.Name.Equals(frmMain.tabRegl5200203.Name) Then
            strFilename += CType(frmMain.cmboStructure03.SelectedItem, ComboItem).Translation
            strFilename += "_"
            If Not CType(frmMain.cmboStructureGroup03.SelectedItem, ComboItem).Translation = "-" Then
                strFilename += CType(frmMain.cmboStructureGroup03.SelectedItem, ComboItem).Translation
                strFilename += "_"
            End If
            strFilename += CType(frmMain.cmboSymbol03.SelectedItem, ComboItem).Translation
            If Not String.IsNullOrEmpty(CType(frmMain.cmboHierarchy03.SelectedItem, ComboItem).id) Then
                strFilename += "_"
                strFilename += CType(frmMain.cmboHierarchy03.SelectedItem, ComboItem).Translation
            End If
            If frmMain.chkStab03.Visible And frmMain.chkStab03.Checked Then
                strFilename += "_"
                strFilename += frmMain.chkStab03.Text
            End If
            If frmMain.chkDotted03.Visible And frmMain.chkDotted03.Checked Then
                strFilename += "_"
                strFilename += frmMain.chkDotted03.Text
            End If
            If frmMain.cmboCondition03.Visible Then
                strFilename += "_"
                strFilename += CType(frmMain.cmboCondition03.SelectedItem, ComboItem).Translation
            End If
        End If

        ''replace " " with "_"
        While (strFilename.IndexOf(" ") > -1)
            strFilename = strFilename.Replace(" ", "_")
        End While

        ''clean umlaut chars
        strFilename = strFilename.Replace("ä", "ae")
        strFilename = strFilename.Replace("ö", "oe")
        strFilename = strFilename.Replace("ü", "ue")

        strFilename = Encode(strFilename)

        Return strFilename
    End Function

    ''' <summary>
    ''' Saving to a temporary GIF and reloading it yields an indexed image with a palette. The
    ''' palette is copied into an 8bpp bitmap with every entry opaque except the entry matching
    ''' myColor. The pixel index bytes are then copied across unchanged. The temp file name uses a
    ''' random number from 0 to 9999 in the application folder.
    ''' </summary>
    Private Function MakeGifTransparent(ByVal myInputBitmap As Bitmap, ByVal myColor As Color) As Bitmap
        Dim outputBitmap As Bitmap = Nothing

        Dim tmpFile As String = GetApplicationPath() & "temp_" & GetRandom(0, 9999).ToString & ".gif"
        Dim img As System.Drawing.Image = Nothing
        Dim bitmapData As BitmapData = Nothing
        Dim bitmapData2 As BitmapData = Nothing

        Try
            ''create temp image to work with
            myInputBitmap.Save(tmpFile, ImageFormat.Gif)
            img = Image.FromFile(tmpFile)

            Dim palette As ColorPalette = img.Palette

            ''create output image with same size and use input palette as palette
            outputBitmap = New Bitmap(myInputBitmap.Width, myInputBitmap.Height, PixelFormat.Format8bppIndexed)
            Dim opalette As ColorPalette = outputBitmap.Palette

            ''find color which has to be transparent 
            Dim argb As Integer = myColor.ToArgb
            Dim i As Integer = 0
            Dim c As Color
            ' If no palette entry equals the background color, nothing is made transparent. If
            ' several entries match, the last one wins.
            Dim transIndex As Integer = -1
            For Each c In palette.Entries
                If c.ToArgb = argb Then
                    transIndex = i
                End If

                i += 1
            Next

            ''set items to input palette but with alpha = 255
            i = 0
            For Each c In palette.Entries
                ' Forces full opacity on every entry, so only the matched entry below ends up
                ' transparent.
                opalette.Entries(i) = Color.FromArgb(255, c)
                i += 1
            Next
            ''but set transparent color to alpha = 0
            If transIndex > -1 Then opalette.Entries(transIndex) = Color.FromArgb(0, palette.Entries(transIndex))
            ''take over altered palette
            outputBitmap.Palette = opalette

            ''copy original image to output iamge
            bitmapData = CType(img, Bitmap).LockBits(New Rectangle(0, 0, myInputBitmap.Width, myInputBitmap.Height), ImageLockMode.[ReadOnly], img.PixelFormat)
            bitmapData2 = outputBitmap.LockBits(New Rectangle(0, 0, outputBitmap.Width, outputBitmap.Height), ImageLockMode.WriteOnly, outputBitmap.PixelFormat)
            Dim x As Integer
            Dim y As Integer
            For y = 0 To myInputBitmap.Height - 1
                For x = 0 To myInputBitmap.Width - 1
                    Marshal.WriteByte(bitmapData2.Scan0, bitmapData2.Stride * y + x, Marshal.ReadByte(bitmapData.Scan0, bitmapData.Stride * y + x))
                Next
            Next

            CType(img, Bitmap).UnlockBits(bitmapData)
            outputBitmap.UnlockBits(bitmapData2)
            img.Dispose()
            File.Delete(tmpFile)
        Catch ex As Exception
            ''revert everything if somethng goes wrong
            Try
                If bitmapData IsNot Nothing AndAlso img IsNot Nothing Then
                    CType(img, Bitmap).UnlockBits(bitmapData)
                End If
                If bitmapData2 IsNot Nothing AndAlso outputBitmap IsNot Nothing Then
                    outputBitmap.UnlockBits(bitmapData2)
                End If
                If img IsNot Nothing Then
                    img.Dispose()
                End If
                If File.Exists(tmpFile) Then
                    File.Delete(tmpFile)
                End If
            Catch ex2 As Exception
            End Try
            Logger.Write("Could not modify color palette to create transparent GIF : " & ex.Message, Logger.LEVEL.WARNING)
            outputBitmap = myInputBitmap
        End Try

        Return outputBitmap
    End Function

    ''' <summary>
    ''' Refreshes the preview so everything is drawn, grabs its window, then crops it. Any failure,
    ''' including a Nothing capture reaching CutBorders, is logged, and the method returns whatever
    ''' bmp held at that moment, which may be Nothing. The cursor is always restored.
    ''' </summary>
    Public Function GetImage() As Bitmap
        frmMain.Cursor = Cursors.WaitCursor

        Dim bmp As Bitmap = Nothing

        Try
            ''refresh to make sure that all elements are drawn
            SVGPreview.Refresh()

            bmp = GetActiveXBitmap(SVGPreview.SVGControl)

            ''cut border of screenshot if there is not important stuff lost
            bmp = CutBorders(bmp, BackColor)
        Catch ex As Exception
            Logger.Write("Could not make screenshot : " & ex.Message, Logger.LEVEL.ERROR)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try

        Return bmp
    End Function

    ''' <summary>
    ''' Creates a bitmap the size of the control and BitBlts the control's window DC into it from
    ''' the origin. Each acquired DC is released in reverse order. On error the log entry is written
    ''' and the bitmap, possibly still blank or Nothing, is returned.
    ''' </summary>
    Private Function GetActiveXBitmap(ByVal control As Control) As Bitmap
        Dim bmp As Bitmap = Nothing

        Try
            Dim g As System.Drawing.Graphics
            Dim dc As System.IntPtr
            Dim hDCSrc As Integer
            Dim hwnd As Integer
            hwnd = control.Handle.ToInt32
            bmp = New Bitmap(control.Width, control.Height)
            g = Graphics.FromImage(bmp)
            hDCSrc = ImportExport.GetWindowDC(hwnd)
            dc = g.GetHdc
            ImportExport.BitBlt(dc.ToInt32, 0, 0, control.Width, control.Height, hDCSrc, 0, 0, ImportExport.SRCCOPY)
            g.ReleaseHdc(dc)
            g.Dispose()
            ImportExport.ReleaseDC(hwnd, hDCSrc)
        Catch ex As Exception
            Logger.Write("Could not make screenshot : " & ex.Message, Logger.LEVEL.ERROR)
        End Try

        Return bmp
    End Function

    ''' <summary>
    ''' Disposes the input bitmap, so callers must use only the returned copy. Example: a 200x100
    ''' shot whose content spans columns 20 to 79 and rows 10 to 49 is cloned as Rectangle(20, 10,
    ''' 60, 40). The right and bottom bounds are inclusive, hence the +1.
    ''' </summary>
    Private Function CutBorders(ByVal myFullScreenshot As Bitmap, ByVal backgroundColor As Color) As Bitmap
        Dim left As Integer = 0
        Dim top As Integer = 0
        Dim right As Integer = myFullScreenshot.Width - 1
        Dim bottom As Integer = myFullScreenshot.Height - 1
        FindBorders(myFullScreenshot, left, top, right, bottom, backgroundColor)
        Dim croppedScreenshot As Bitmap = myFullScreenshot.Clone(New Rectangle(left, top, right - left + 1, bottom - top + 1), myFullScreenshot.PixelFormat)
        myFullScreenshot.Dispose()
        Return croppedScreenshot
    End Function

    ''' <summary>
    ''' The caller passes the full image bounds in. Each edge is narrowed to the first pixel that
    ''' differs from the background, scanning inward from that side and skipping CSVGPreview.Border
    ''' pixels at every edge. Top and bottom scans start at the found left column, and the right
    ''' scan checks only rows top to bottom. An edge with no content keeps its incoming value. On an
    ''' error all four are reset to the full image, and strDirection names the edge that failed in
    ''' the log.
    ''' </summary>
    Private Sub FindBorders(ByVal myBitmap As Bitmap, ByRef left As Integer, ByRef top As Integer, ByRef right As Integer, ByRef bottom As Integer, ByVal backgroundColor As Color)
        Dim x As Integer
        Dim y As Integer
        Dim backArgb As Integer = backgroundColor.ToArgb
        Dim strDirection As String = String.Empty
        Dim intBorder As Integer = CSVGPreview.Border
        Try
            strDirection = "left"

            ''left -> right
            Dim bFound As Boolean = False
            ' Columns are scanned outer and rows inner, so the first column holding any
            ' non-background pixel becomes left.
            For x = intBorder To myBitmap.Width - 1 - intBorder
                For y = intBorder To myBitmap.Height - 1 - intBorder
                    Dim act As Color = myBitmap.GetPixel(x, y)
                    If act.ToArgb <> backArgb Then
                        left = x
                        bFound = True
                        Exit For
                    End If
                Next

                If bFound Then
                    Exit For
                End If
            Next

            ''top -> bottom
            strDirection = "top"

            bFound = False
            For y = intBorder To myBitmap.Height - 1 - intBorder
                For x = left To myBitmap.Width - 1 - intBorder
                    If (myBitmap.GetPixel(x, y).ToArgb <> backArgb) Then
                        top = y
                        bFound = True
                        Exit For
                    End If
                Next

                If bFound Then
                    Exit For
                End If
            Next

            ''bottom -> top
            strDirection = "bottom"

            bFound = False
            ' Scans upward only down to top, so bottom can never end up above top.
            For y = myBitmap.Height - 1 - intBorder To top Step -1
                For x = left To myBitmap.Width - 1 - intBorder
                    If (myBitmap.GetPixel(x, y).ToArgb <> backArgb) Then
                        bottom = y
                        bFound = True
                        Exit For
                    End If
                Next

                If bFound Then
                    Exit For
                End If
            Next

            ''right -> left 
            strDirection = "right"

            bFound = False
            For x = myBitmap.Width - 1 - intBorder To left Step -1
                For y = top To bottom
                    If (myBitmap.GetPixel(x, y).ToArgb <> backArgb) Then
                        right = x
                        bFound = True
                        Exit For
                    End If
                Next

                If bFound Then
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            Logger.Write("Could not find symbol " & strDirection & " border : " & ex.Message, Logger.LEVEL.ERROR)
            left = 0
            top = 0
            right = myBitmap.Width - 1
            bottom = myBitmap.Height - 1
        End Try
    End Sub

    ''' <summary>
    ''' Description is one "label|pattern" pair for the dialog filter. Extention lists accepted
    ''' extensions separated by "|", the first being the default; an empty string means no extension
    ''' is appended.
    ''' </summary>
    Private Class CExtention
        Public Sub New(ByVal description As String, ByVal extention As String)
            Me.Extention = extention
            Me.Description = description
        End Sub

        Private _description As String = String.Empty
        Public Property Description() As String
            Get
                Return Me._description
            End Get
            Set(ByVal Value As String)
                Me._description = Value
            End Set
        End Property

        Private _extention As String = String.Empty
        Public Property Extention() As String
            Get
                Return Me._extention
            End Get
            Set(ByVal Value As String)
                Me._extention = Value
            End Set
        End Property

    End Class

End Class
