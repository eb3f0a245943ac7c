' Builds an SVG overview of every symbol listed in a combo box on the main form, writes it to a
' temporary file and shows it in the embedded browser. The selected editor tab on the main form
' decides the source SVG, the combo box, the scale and the frame size. The source file's own
' drawing content is kept as definitions by commenting out its svg start tag and wrapping the rest
' in defs; each symbol is then placed with use references. The overview is rebuilt on load and on
' every resize, and the temporary file is deleted when the form closes.
Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class frmSymOverview
    ''' <summary>
    ''' Path of the source SVG, set from the selected combo item; if no tab branch in
    ''' refreshfrmSymOverview applies, it keeps its previous value, or Nothing on the first call.
    ''' </summary>
    Dim svgFile As String

    Private Sub frmSymOverview_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Same path the refresh writes to, so each refresh overwrites one file and closing removes
        ' it.
        If File.Exists(Utility.GetApplicationPath() & My.Settings.TempPreviewSVG) = True Then
            File.Delete(Utility.GetApplicationPath() & My.Settings.TempPreviewSVG)
        End If
    End Sub

    Private Sub frmSymOverview_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'Locate this form
        Dim l_point As Point = frmMain.Location
        ' Moves the point right by the main form's width so this window sits directly beside it.
        l_point.Offset(frmMain.Width, 0)
        Me.Location = l_point

        'Set Height of this watching window to the height of main window
        Me.Height = frmMain.Height

        refreshfrmSymOverview()
    End Sub

    Public Overloads Sub refreshfrmSymOverview()
        ' Defaults used when neither tab branch below applies; when svgFile is then still Nothing,
        ' File.Exists returns False and nothing is drawn.
        Dim l_symbolSelection As ComboBox = frmMain.cmboSymbol03
        Dim l_svgSymbolOverview As String = String.Empty
        ' The four numbers fill the scale part of an SVG matrix, e.g. 0.33 gives "0.33 0 0 0.33";
        ' the translation is appended per symbol in the second loop.
        Dim l_aspectRatio As Double = 0.33
        ' calc transform matrix now instead of at 2nd loop ...
        ' this is used to set the correct aspect ratio for the symbol thumbnails in the preview
        Dim l_matrix As String = l_aspectRatio & " 0 0 " & l_aspectRatio
        'Set symbol size for current view
        Dim l_symbolHeightOriginal As Double = 200
        Dim l_symbolWidthOriginal As Double = 200
        'Set offset between 2 symbols for current view
        Dim l_symbolOffsetWidth As Double = 0
        Dim l_symbolOffsetHeight As Double = 0
        Dim l_tabControlOffset As Integer = 20


        Dim l_formstate As String = ""
        Dim l_symbolWidth As Double
        Dim l_symbolHeight As Double

        'Overview of formation for Regl 5200203 kommt rueber in Preview Window
        If frmMain.tabEditors.SelectedTab.Name.Equals(frmMain.tabRegl5200203.Name) = True And frmMain.cmboForm03.SelectedItem IsNot Nothing Then
            Me.svgFile = CType(frmMain.cmboForm03.SelectedItem, ComboItem).Value
            l_symbolSelection = frmMain.cmboSymbol03
            l_formstate = My.Settings.FormationAusgezogen

            'Overview of Symbol kommt rueber in Preview Window
        ElseIf frmMain.tabEditors.SelectedTab.Name.Equals(frmMain.tabSymbolEditor.Name) = True And frmMain.cmboForm.SelectedItem IsNot Nothing Then
            Me.svgFile = CType(frmMain.cmboForm.SelectedItem, ComboItem).Value
            ' A camouflage variant is used only if it exists, e.g. "x.svg" becomes "x" &
            ' TARN_SUFFIX & ".svg"; otherwise the plain file stays.
            If frmMain.GeometryHandler.WithTarnCheckBox And frmMain.chkTarn.Checked Then
                Dim lastIndexOfDot As Integer = svgFile.LastIndexOf(".")
                Dim ext = svgFile.Substring(lastIndexOfDot)
                Dim fileWithTarn = svgFile.Remove(lastIndexOfDot) & frmMain.TARN_SUFFIX & ext
                If File.Exists(fileWithTarn) Then
                    svgFile = fileWithTarn
                End If
            End If
            l_symbolSelection = frmMain.cmboSymbol
            ' 1.25 times 52.8 gives a 66-unit cell, the same as 0.33 times 200 in the formation
            ' case.
            l_aspectRatio = 1.25
            l_matrix = l_aspectRatio & " 0 0 " & l_aspectRatio
            l_formstate = My.Settings.Ausgezogen
            l_symbolHeightOriginal = 52.8
            l_symbolWidthOriginal = 52.8
            l_tabControlOffset = 8
        End If

        ' see above
        l_symbolWidth = l_aspectRatio * l_symbolWidthOriginal
        l_symbolHeight = l_aspectRatio * l_symbolHeightOriginal

        'Sets the position (X/Y) and transform matrix (see aspect ratio) the legend at the top
        Dim l_legendX As Integer = Me.webrSymOverview.Width - My.Settings.Explorer_Svg_Offset

        Try
            If File.Exists(Me.svgFile) = True Then
                Dim l_reader As StreamReader = Nothing
                Try
                    ' If reading fails, the error is logged and work goes on with an empty string,
                    ' so the output holds only the appended groups and the closing tag.
                    l_reader = New StreamReader(svgFile, New UTF8Encoding(True))
                    l_svgSymbolOverview = l_reader.ReadToEnd()
                Catch ex As Exception
                    Logger.Write("Could not read file '" & svgFile & "' : " & ex.Message, Logger.LEVEL.ERROR)
                Finally
                    If l_reader IsNot Nothing Then
                        l_reader.Close()
                    End If
                End Try
                ' The text is now handled as UTF-8 and written back with WriteAllText's UTF-8
                ' default, so the declaration must match.
                l_svgSymbolOverview = l_svgSymbolOverview.Replace("<?xml version=""1.0"" encoding=""iso-8859-1""?>", "<?xml version=""1.0"" encoding=""utf-8""?>")
                l_svgSymbolOverview = l_svgSymbolOverview.Replace("<svg version=""1.1""", "<!-- svg version=""1.1""") ' Comment out the svg start tag so that solely the symbol definitions remain in the string
                Dim l_legendY As Double = 0.0
                Dim l_countedItem As Object
                ' First pass only computes the layout, to know the total height before the svg
                ' start tag is written. With a 66-unit cell, a browser width of 400 and an offset
                ' setting of 20, the limit is 314, so the offset goes 66…330 and wraps after the
                ' fifth item.
                For Each l_countedItem In l_symbolSelection.Items
                    l_symbolOffsetWidth += l_symbolWidth
                    If l_symbolOffsetWidth > Me.webrSymOverview.Width - l_symbolWidth - My.Settings.Explorer_Svg_Offset Then
                        l_symbolOffsetWidth = 0
                        l_symbolOffsetHeight += l_symbolHeight
                    End If
                Next

                ' A wrap on the last item already counts the finished rows; otherwise the partly
                ' filled last row adds one cell height, e.g. 7 items at 5 per row give 132.
                If l_symbolOffsetWidth = 0 Then
                    l_legendY = l_symbolOffsetHeight
                Else
                    l_legendY = CInt(l_symbolOffsetHeight + l_symbolHeight)
                End If
                ' Closes the comment opened above at the end of the original start tag, which must
                ' end with xml:space="preserve">, and opens a new svg sized to the computed width
                ' and height.
                l_svgSymbolOverview = l_svgSymbolOverview.Replace("xml:space=""preserve"">", "xml:space=""preserve""-->" _
                                                      & "<svg version=""1.1""" _
                                                      & " xmlns:x=""&ns_extend;"" xmlns:i=""&ns_ai;"" xmlns:graph=""&ns_graphs;"" xmlns=""http://www.w3.org/2000/svg"" xmlns:xlink=""http://www.w3.org/1999/xlink"" xmlns:a=""http://ns.adobe.com/AdobeSVGViewerExtensions/3.0/""  x=""" & l_legendX & "px"" y=""" & l_legendY & _
                                                      "px"" width=""" & l_legendX & "px"" height=""" & l_legendY & _
                                                      "px"" viewBox=""0 0 " & l_legendX & " " & l_legendY & _
                                                      """ enable-background=""new 0 0 " & l_legendX & " " & l_legendY & _
                                                      """ xml:space=""preserve"">")


                ' Add text label
                If Utility.IsDebugModus Then
                    ' Every closing svg tag of the source becomes a frame group, referenced by
                    ' each cell, plus the end of defs; debug mode colours the frame so cell bounds
                    ' are visible.
                    l_svgSymbolOverview = l_svgSymbolOverview.Replace("</svg>", "<g id=""" & My.Settings.TextareaTag & """><rect x=""" & -(My.Settings.getXtranslate + l_tabControlOffset) & """ width=""" & l_symbolWidthOriginal & """ height=""" & l_symbolHeightOriginal & """ fill=""#CC66CC"" stroke=""black""/></g></defs>")
                Else
                    l_svgSymbolOverview = l_svgSymbolOverview.Replace("</svg>", "<g id=""" & My.Settings.TextareaTag & """><rect x=""" & -(My.Settings.getXtranslate + l_tabControlOffset) & """ width=""" & l_symbolWidthOriginal & """ height=""" & l_symbolHeightOriginal & """ fill=""white""/></g></defs>")
                End If


                ' Opens the defs that the replacement above closes, so everything after the style
                ' block becomes definitions rather than drawn content.
                l_svgSymbolOverview = l_svgSymbolOverview.Replace("</style>", "</style><defs>") '...and beginning of defs


                ' Second pass repeats the same wrap rule, so the placed rows match the height
                ' computed in the first pass.
                l_symbolOffsetWidth = 0
                l_symbolOffsetHeight = 0

                ' The for each loop adds a group to the svg for every symbol in the combobox of each tab. In the group a use tag is is inserted to show the symbol from the svg source file. 
                Dim l_symbolItem As Object
                For Each l_symbolItem In l_symbolSelection.Items
                    ' Each cell draws the frame, the state symbol and then the item's symbol by
                    ' id, shifted by its grid offset plus the scaled x translation; the title
                    ' gives a hover label. An item that is not a ComboItem throws here and ends in
                    ' the outer Catch.
                    l_svgSymbolOverview += "<g transform=""matrix(" & l_matrix & " " & (l_symbolOffsetWidth + (My.Settings.getXtranslate + l_tabControlOffset) * l_aspectRatio) & " " & l_symbolOffsetHeight & ")"">" _
                        + "<title>" + l_symbolItem.ToString() + "</title>" _
                        + "<use xlink:href=""#" & My.Settings.TextareaTag & """/>" _
                        + "<use xlink:href=""#" & l_formstate & """/>" _
                        + "<use xlink:href=""#" & CType(l_symbolItem, ComboItem).id & """/></g>"

                    l_symbolOffsetWidth += l_symbolWidth
                    If l_symbolOffsetWidth > Me.webrSymOverview.Width - l_symbolWidth - My.Settings.Explorer_Svg_Offset Then
                        l_symbolOffsetWidth = 0
                        l_symbolOffsetHeight += l_symbolHeight
                    End If
                Next
                ' Closes the svg element opened in the replacement above, since the source's own
                ' closing tag was consumed.
                l_svgSymbolOverview &= "</svg>" ' Svg end tag

                Try
                    System.IO.File.WriteAllText(Utility.GetApplicationPath() & My.Settings.TempPreviewSVG, l_svgSymbolOverview)
                    Me.webrSymOverview.Navigate(Utility.GetApplicationPath() & My.Settings.TempPreviewSVG)
                Catch ex As Exception
                    Logger.Write("Could not write/open symbol overview svg '" & Utility.GetApplicationPath() & "' : " & ex.Message, Logger.LEVEL.ERROR)
                End Try
            End If
        Catch ex As Exception
            Logger.Write("Could not load symbol overview from ('" & Me.svgFile & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        Finally
            ' Runs on success and on every failure, so the main form's cursor is always restored.
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmSymOverview_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' The wrap limit depends on the browser width, so any resize needs a full rebuild.
        refreshfrmSymOverview()
    End Sub
End Class
