''' <summary>
''' Owns the single preview control on frmMain that shows SVG files, built either as an ActiveX web
''' browser or as a .NET WebBrowser according to My.Settings.WithActiveXWebBrowser.
''' CreateSVGPreviewControl disposes any previous control, calls the matching builder and brings the
''' new control to the front. NavigateSVGPreviewControl then loads files into it. When navigation
''' throws, the control is rebuilt and pointed at frmMain.EmptyHTMLPage. The .NET control's
''' Navigated handler also redirects to that page whenever the browser reports a status text.
''' </summary>
Public Class CSVGPreview


#Region "Constants"

    ''' <summary>
    ''' Set each time a control is created: 2 for the ActiveX control, 0 for the .NET control, and 0
    ''' before any control exists.
    ''' </summary>
    Public Shared ReadOnly Property Border As Integer
        Get
            Return _border
        End Get
    End Property
    Private Shared _border As Integer = 0

#End Region
#Region "Variables"

    ''' <summary>
    ''' Holds either browser type. The casts in NavigateSVGPreviewControl therefore succeed only
    ''' while the setting still names the type that was created; a mismatch throws and falls into
    ''' the recovery path there.
    ''' </summary>
    Private Shared WithEvents _svgPreview As Control = Nothing
    Public Shared ReadOnly Property SVGPreview As Control
        Get
            Return _svgPreview
        End Get
    End Property

#End Region
#Region "Functions"

    '------------------------------------------------------------------------------
    Public Shared Sub CreateSVGPreviewControl()
        ' The old control is removed from the form and disposed first, so the form holds one
        ' preview control at a time.
        If _svgPreview IsNot Nothing Then
            frmMain.Controls.Remove(_svgPreview)
            _svgPreview.Dispose()
            _svgPreview = Nothing
        End If
        If My.Settings.WithActiveXWebBrowser Then
            _border = 2
            CreateActiveXControl()
        Else
            _border = 0
            CreateNETWebBrowserControl()
        End If
        ' Index 0 is the front of the z-order, so the preview draws above RectangleBackground.
        frmMain.Controls.SetChildIndex(_svgPreview, 0)
    End Sub
    '------------------------------------------------------------------------------
    Public Shared Sub CreateActiveXControl()
        ' Does not remove an existing control; CreateSVGPreviewControl does that before calling
        ' here.
        _svgPreview = New AxSHDocVw.AxWebBrowser()
        frmMain.Controls.Add(_svgPreview)
        frmMain.RectangleBackground.Visible = False
        ' The toolstrip's Left offset is reused as the gap below the toolstrip and above the scale
        ' bar. With Left 5, Top 0, Height 25 and scaleBar.Top 500, the control gets Top 30 and
        ' Height 500 - 30 - 5 = 465.
        _svgPreview.Top = frmMain.myToolStrip.Top + frmMain.myToolStrip.Height + frmMain.myToolStrip.Left
        _svgPreview.Left = frmMain.myToolStrip.Left
        _svgPreview.Width = frmMain.myToolStrip.Width
        _svgPreview.Height = frmMain.scaleBar.Top - _svgPreview.Top - frmMain.myToolStrip.Left
        _svgPreview.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
    End Sub
    '------------------------------------------------------------------------------
    Public Shared Sub CreateNETWebBrowserControl()
        _svgPreview = New WebBrowser
        frmMain.Controls.Add(_svgPreview)
        Dim wb As WebBrowser = CType(_svgPreview, WebBrowser)
        wb.ScriptErrorsSuppressed = True
        wb.ScrollBarsEnabled = False
        wb.IsWebBrowserContextMenuEnabled = True
        AddHandler wb.Navigated, New WebBrowserNavigatedEventHandler(AddressOf SVGPreview_Navigated)
        AddHandler wb.NewWindow, New System.ComponentModel.CancelEventHandler(AddressOf SVGPreview_NewWindow)
        frmMain.RectangleBackground.Top = frmMain.myToolStrip.Top + frmMain.myToolStrip.Height + frmMain.myToolStrip.Left
        frmMain.RectangleBackground.Left = frmMain.myToolStrip.Left
        frmMain.RectangleBackground.Width = frmMain.myToolStrip.Width
        frmMain.RectangleBackground.Height = frmMain.scaleBar.Top - frmMain.RectangleBackground.Top - frmMain.myToolStrip.Left
        frmMain.RectangleBackground.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        ' The browser is inset by SVGPreviewMargin on every side, so the background rectangle
        ' shows as a frame. With a margin of 4 and a 300 by 465 rectangle at (5, 30), the browser
        ' sits at (9, 34) and is 292 by 457.
        _svgPreview.Top = frmMain.RectangleBackground.Top + My.Settings.SVGPreviewMargin
        _svgPreview.Left = frmMain.RectangleBackground.Left + My.Settings.SVGPreviewMargin
        _svgPreview.Width = frmMain.RectangleBackground.Width - (My.Settings.SVGPreviewMargin * 2)
        _svgPreview.Height = frmMain.RectangleBackground.Height - (My.Settings.SVGPreviewMargin * 2)
        _svgPreview.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
    End Sub
    '------------------------------------------------------------------------------
    Public Shared Sub Refresh()
        If Not _svgPreview Is Nothing Then
            _svgPreview.Invalidate()
            ' DoEvents processes pending window messages, including the paint queued by
            ' Invalidate, so the redraw happens before this returns; other queued events may run
            ' here too.
            My.Application.DoEvents()
        End If
    End Sub
    '------------------------------------------------------------------------------
    Public Shared Sub NavigateSVGPreviewControl(ByVal myFile As String)
        Try
            ' When the control is missing or frmMain is not ready, the request is only logged and
            ' then dropped.
            If _svgPreview IsNot Nothing AndAlso frmMain.ReadyToDisplay Then
                Logger.Write("Try to navigate to '" & myFile & "'", Logger.LEVEL.DEBUG)
                If My.Settings.WithActiveXWebBrowser Then
                    CType(_svgPreview, AxSHDocVw.AxWebBrowser).Navigate(myFile)
                Else
                    CType(_svgPreview, WebBrowser).Navigate(myFile, False)
                End If
            Else
                Logger.Write("Could not YET display SVG '" & myFile & "'", Logger.LEVEL.DEBUG)
            End If
        Catch ex As Exception
            Logger.Write("Could not display SVG '" & myFile & "' : " & ex.Message, Logger.LEVEL.DEBUG)
            ' Recovery runs only when the failing file is not the empty page itself. This limits
            ' the recursive call to one level: if the empty page also fails, the failure is just
            ' logged.
            If myFile <> frmMain.EmptyHTMLPage Then
                Logger.Write("Could not display SVG : " & ex.Message, Logger.LEVEL.ERROR)
                CreateSVGPreviewControl()
                NavigateSVGPreviewControl(frmMain.EmptyHTMLPage)
            End If
        End Try
    End Sub
    '------------------------------------------------------------------------------
    Private Shared Sub SVGPreview_Navigated(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs)
        Try
            Dim myBrowser As WebBrowser = CType(sender, WebBrowser)
            ' Any non-empty StatusText after navigation sends the browser to the empty page. URLs
            ' containing "empty.html" in lower case are exempt, so landing on such a page does not
            ' redirect again. A Nothing Url throws and is logged as a warning.
            If Not String.IsNullOrEmpty(myBrowser.StatusText) AndAlso myBrowser.Url.ToString.ToLower.IndexOf("empty.html") = -1 Then
                NavigateSVGPreviewControl(frmMain.EmptyHTMLPage)
            End If
        Catch ex As Exception
            Logger.Write("Could not check if navigated document is valid : " & ex.Message, Logger.LEVEL.WARNING)
        End Try
    End Sub
    '------------------------------------------------------------------------------
    Private Shared Sub SVGPreview_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Logger.Write("Cancel navigation to new window!", Logger.LEVEL.INFO)
        ' Cancelling stops links and scripts that request a new window from opening one outside
        ' the form.
        e.Cancel = True
    End Sub

#End Region
End Class
