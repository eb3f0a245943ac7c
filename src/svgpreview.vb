''' <summary>
''' Hosts one shared WebBrowser inside frmMain.pnlPreview to show SVG files, sized against
''' frmMain.RectangleBackground. CreateSVGPreviewControl disposes any existing browser, then
''' CreateNETWebBrowserControl builds and configures a new one, positions it with
''' SetSVGPreviewPosition and puts it in front of the panel's other children.
''' NavigateSVGPreviewControl loads a file only once frmMain.ReadyToDisplay is true; if navigation
''' throws, it rebuilds the browser and loads frmMain.EmptyHTMLPage instead. After each navigation,
''' the Navigated handler may send the browser on to that empty page. All state is in shared fields,
''' so every caller works on the same control, border and padding.
''' </summary>
Public Class SVGPreview

    Private Shared _border As Integer = 0
    ''' <summary>
    ''' Holds the only preview instance; every member other than CreateNETWebBrowserControl checks
    ''' it for Nothing or expects it to exist.
    ''' </summary>
    Private Shared WithEvents browserControl As Control = Nothing
    Private Shared _padding As Integer = 0

    Public Shared ReadOnly Property Border As Integer
        Get
            Return _border
        End Get
    End Property

    Public Shared ReadOnly Property SVGControl As Control
        Get
            Return browserControl
        End Get
    End Property

    ''' <summary>
    ''' The old control must be removed from the panel before it is disposed, so the panel never
    ''' keeps a disposed child.
    ''' </summary>
    Public Shared Sub CreateSVGPreviewControl()
        If browserControl IsNot Nothing Then
            frmMain.pnlPreview.Controls.Remove(browserControl)
            browserControl.Dispose()
            browserControl = Nothing
        End If
        _border = 0
        CreateNETWebBrowserControl()
    End Sub

    Public Shared Sub CreateNETWebBrowserControl()
        Dim browser As New WebBrowser()
        browserControl = browser
        browser.ScriptErrorsSuppressed = True
        browser.ScrollBarsEnabled = False
        browser.IsWebBrowserContextMenuEnabled = True
        browser.AllowWebBrowserDrop = False
        AddHandler browser.Navigated, AddressOf SVGPreview_Navigated
        ' browserControl must already be assigned, because SetSVGPreviewPosition sets its bounds.
        ' SVGPreviewRectangle returns the background's current bounds, so only the margin setting
        ' changes the geometry. For example, a background at (10,20), 200x100, with margin 5 gives
        ' a browser at (15,25), 190x90.
        SetSVGPreviewPosition(SVGPreviewRectangle, My.Settings.SVGPreviewMargin)
        ' The new control starts disabled; the recovery path in NavigateSVGPreviewControl enables
        ' it after rebuilding.
        browserControl.Enabled = False
        frmMain.pnlPreview.Controls.Add(browserControl)
        ' Index 0 is the front of the z-order, so the browser draws above the background
        ' rectangle.
        frmMain.pnlPreview.Controls.SetChildIndex(browserControl, 0)
    End Sub

    Public Shared Sub Refresh()
        If browserControl IsNot Nothing Then
            browserControl.Invalidate()
            ' Pumps pending window messages so the invalidated area repaints before returning.
            Application.DoEvents()
        End If
    End Sub

    Public Shared Sub NavigateSVGPreviewControl(myFile As String)
        Try
            ' Until the main form reports it is ready, the request is only logged and is not
            ' retried here.
            If browserControl IsNot Nothing AndAlso frmMain.ReadyToDisplay Then
                Logger.Write("Try to navigate to '" & myFile & "'", Logger.LEVEL.DEBUG)
                CType(browserControl, WebBrowser).Navigate(myFile, False)
            Else
                Logger.Write("Could not YET display SVG '" & myFile & "'", Logger.LEVEL.DEBUG)
            End If
        Catch ex As Exception
            Logger.Write("Could not display SVG '" & myFile & "' : " & ex.Message, Logger.LEVEL.DEBUG)
            ' Guards the recursion: the recovery call below passes EmptyHTMLPage, so if that also
            ' throws, the error is only logged and at most one rebuild happens per failing call.
            If myFile <> frmMain.EmptyHTMLPage Then
                Logger.Write("Could not display SVG : " & ex.Message, Logger.LEVEL.[ERROR])
                'Exception seen: 'The (unspecified) error may be caused due to the browser using native XMLHTTP for loading documents.'
                CreateSVGPreviewControl()
                ' A freshly created browser is disabled by CreateNETWebBrowserControl, so it is
                ' enabled before the empty page is loaded.
                browserControl.Enabled = True
                NavigateSVGPreviewControl(frmMain.EmptyHTMLPage)
            End If
        End Try
    End Sub

    Private Shared Sub SVGPreview_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs)
        Try
            Dim validBrowsing As Boolean
            Dim browser As WebBrowser = CType(sender, WebBrowser)
            ' Only major versions 8 and 9 can set validBrowsing; on any other version the redirect
            ' below never runs.
            Select Case browser.Version.Major
                Case 8
                    validBrowsing = Not String.IsNullOrEmpty(browser.StatusText)
                Case 9
                    validBrowsing = Not String.IsNullOrEmpty(browser.DocumentTitle)
                Case Else
                    validBrowsing = False
            End Select
            ' The URL check is case-insensitive. A URL containing "empty.html" is left alone, so
            ' navigating to such a page does not start another redirect.
            If validBrowsing AndAlso browser.Url.ToString().ToLower().IndexOf("empty.html") = -1 Then
                NavigateSVGPreviewControl(frmMain.EmptyHTMLPage)
            End If
        Catch ex As Exception
            Logger.Write("Could not check if navigated document is valid : " & ex.Message, Logger.LEVEL.WARNING)
            'Problem seen: Browser is not found yet (just happen while starting App)
        End Try
    End Sub

    ''' <summary>
    ''' Requires browserControl to exist. Stores the padding so SVGPreviewPadding can report the
    ''' last value applied.
    ''' </summary>
    Public Shared Sub SetSVGPreviewPosition(rectangle As Rectangle, padding As Integer)
        _padding = padding

        frmMain.RectangleBackground.Top = rectangle.Top
        frmMain.RectangleBackground.Left = rectangle.Left
        frmMain.RectangleBackground.Width = rectangle.Width
        frmMain.RectangleBackground.Height = rectangle.Height

        browserControl.Top = rectangle.Top + padding
        browserControl.Left = rectangle.Left + padding
        ' Padding is subtracted from both sides. A width of 200 with padding 5 gives 190.
        browserControl.Width = frmMain.RectangleBackground.Width - padding * 2
        browserControl.Height = frmMain.RectangleBackground.Height - padding * 2
        ' Copying the background's anchor makes the browser resize together with it when the form
        ' changes size.
        browserControl.Anchor = frmMain.RectangleBackground.Anchor
    End Sub

    ''' <summary>
    ''' Builds a new Rectangle from the background's current bounds on every read.
    ''' </summary>
    Public Shared ReadOnly Property SVGPreviewRectangle As Rectangle
        Get
            Dim rect As Rectangle = New Rectangle(frmMain.RectangleBackground.Left, frmMain.RectangleBackground.Top, frmMain.RectangleBackground.Width, frmMain.RectangleBackground.Height)
            Return rect
        End Get
    End Property

    Public Shared ReadOnly Property SVGPreviewPadding As Integer
        Get
            Return _padding
        End Get
    End Property

End Class
