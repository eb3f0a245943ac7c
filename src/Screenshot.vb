' Renders an SVG file in a WebBrowser control that is added to frmMain only after the page has
' loaded, and turns it into a cropped bitmap. GetScreenshot stores the callback, path, format and
' transparency flag in fields, hooks DocumentCompleted and navigates. SVGDrawed then places the
' browser over frmMain, captures it until the image is no longer uniform, restores the form and
' disposes the browser, so each instance yields one screenshot. The result is cropped by
' CutBorders, optionally made transparent, and handed to the callback; copyToClipboard routes it
' to the clipboard through HandleScreenshot.
Imports System.IO

Public Class Screenshot

    Const SIZE As Integer = 1000
    ''' <summary>
    ''' Saved before SVGDrawed maximizes frmMain and restored in its Finally block.
    ''' </summary>
    Private _originalWindowState As FormWindowState
    Dim _browser As WebBrowser
    Dim _svgPath As String
    Dim _path As String
    ''' <summary>
    ''' These fields are set by GetScreenshot and read in SVGDrawed after the page loads; _type is
    ''' compared only when _makeTransparent is True, so the clipboard path can leave it Nothing.
    ''' </summary>
    Dim _type As Imaging.ImageFormat
    Dim _makeTransparent As Boolean
    Dim _backColor As Color
    Dim _forOffice As Boolean
    Dim _screenshotCallback As ScreenshotCallback

    ''' <summary>
    ''' Receives the cropped, possibly transparent bitmap with the path and format given to
    ''' GetScreenshot.
    ''' </summary>
    Public Delegate Sub ScreenshotCallback(screenshot As Bitmap, path As String, type As Imaging.ImageFormat)

    ''' <summary>
    ''' Only configures the browser; nothing loads until GetScreenshot navigates to svgPath.
    ''' backColor is the colour treated as background when cropping and when making pixels
    ''' transparent.
    ''' </summary>
    Public Sub New(svgPath As String, backColor As Color)
        _svgPath = svgPath
        _backColor = backColor

        _browser = New WebBrowser
        _browser.ScriptErrorsSuppressed = True
        _browser.ScrollBarsEnabled = False
        _browser.BackColor = Color.White
        _browser.Dock = DockStyle.Fill

    End Sub

    Public Sub Dispose()

    End Sub

    Public Sub copyToClipboard(forOffice As Boolean)

        _forOffice = forOffice
        ' No path, format or transparency is passed; HandleScreenshot applies its own transparency
        ' for the office variant.
        GetScreenshot(AddressOf HandleScreenshot, String.Empty, Nothing, False)

    End Sub

    Public Sub GetScreenshot(screenshotCallback As ScreenshotCallback, path As String, type As Imaging.ImageFormat, makeTransparent As Boolean)

        _screenshotCallback = screenshotCallback
        _path = path
        _type = type
        _makeTransparent = makeTransparent

        ' The handler is removed again at the start of SVGDrawed, so only the first
        ' DocumentCompleted triggers a capture.
        AddHandler _browser.DocumentCompleted, AddressOf SVGDrawed
        _browser.Navigate(_svgPath)

    End Sub

    Private Sub HandleScreenshot(screenshot As Bitmap, path As String, type As Imaging.ImageFormat)
        If Not _forOffice Then
            Clipboard.SetImage(screenshot)
        Else
            ' For the office variant the background becomes transparent and the PNG bytes go on
            ' the clipboard under the format name "PNG", which keeps the alpha channel; otherwise
            ' the bitmap is set as a standard image.
            screenshot.MakeTransparent(_backColor)
            Dim stream As New MemoryStream
            screenshot.Save(stream, Imaging.ImageFormat.Png)
            Clipboard.SetData("PNG", stream)
        End If
    End Sub

    Private Sub SVGDrawed(sender As Object, e As EventArgs)

        ' maximize window temporary to create a screenshot
        _originalWindowState = frmMain.WindowState
        ' The browser is docked to fill the form, so maximizing enlarges it and the captured
        ' bitmap; child index 0 puts the browser in front of all other controls.
        frmMain.WindowState = FormWindowState.Maximized
        frmMain.Controls.Add(_browser)
        frmMain.Controls.SetChildIndex(_browser, 0)
        Dim screenshot As Bitmap = Nothing

        Try

            RemoveHandler _browser.DocumentCompleted, AddressOf SVGDrawed
            Dim i As Integer = 0
            ' Painting can finish after DocumentCompleted, so capture repeats, with DoEvents
            ' letting the browser paint between tries, until the bitmap is not uniform or 100
            ' tries have run; after 100 the last, possibly blank, bitmap is used.
            Do
                i = i + 1

                Logger.Write("Try to make screenshot (take " & i.ToString & ")", Logger.LEVEL.DEBUG)
                If screenshot IsNot Nothing Then screenshot.Dispose()
                screenshot = GetBitmapFromControl(_browser)

                Application.DoEvents()

            Loop While IsBitmapEmpty(screenshot) AndAlso i < 100

        Catch ex As Exception
            Logger.Write("Could not make screenshot : " & ex.Message, Logger.LEVEL.ERROR)
            ' Any failure ends here and skips the callback, including a Nothing bitmap from
            ' GetBitmapFromControl or a wrong pixel format in IsBitmapEmpty.
            screenshot = Nothing
        Finally

            ' return to original window state and make the original control visible again
            frmMain.WindowState = _originalWindowState
            ' After this the browser is disposed, so the same instance cannot navigate again.
            frmMain.Controls.Remove(_browser)
            _browser.Dispose()
        End Try

        If screenshot IsNot Nothing Then

            Try

                ' cut all transparent borders from symbol
                screenshot = CutBorders(screenshot)

                ' make background transparent
                If _makeTransparent Then
                    ' GIFs store a palette rather than alpha, so they take the palette route;
                    ' other formats use Bitmap.MakeTransparent. Formats are compared by their
                    ' string form.
                    If _type.ToString.Equals(Imaging.ImageFormat.Gif.ToString) Then
                        screenshot = MakeGifTransparent(screenshot, _backColor)
                    Else
                        screenshot.MakeTransparent(_backColor)
                    End If
                End If

                ' handle screenhsot
                _screenshotCallback(screenshot, _path, _type)

            Catch ex As Exception
                Logger.Write("Could not handle screenshot : " & ex.Message, Logger.LEVEL.ERROR)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Returns a bitmap of the control's client size in the default 32bpp ARGB format that
    ''' IsBitmapEmpty and FindBorders require. On failure it returns Nothing, or a partly drawn
    ''' bitmap.
    ''' </summary>
    Private Function GetBitmapFromControl(control As WebBrowser) As Bitmap

        Dim bitmap As Bitmap = Nothing

        Try

            ' create bitmap based on original control
            bitmap = New Bitmap(control.ClientSize.Width, control.ClientSize.Height)
            bitmap.SetResolution(600, 600)

            Dim graph As Graphics = Graphics.FromImage(bitmap)
            graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            graph.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            control.DrawToBitmap(bitmap, New Rectangle(0, 0, control.ClientSize.Width, control.ClientSize.Height))
            graph.Dispose()

        Catch ex As Exception
            Logger.Write("Could not make screenshot : " & ex.Message, Logger.LEVEL.ERROR)
        End Try

        Return bitmap

    End Function

    ''' <summary>
    ''' Builds an 8-bit indexed copy whose palette entry for myColor has alpha 0. The bitmap is
    ''' round-tripped through a temporary GIF in the application folder so GDI+ produces the palette
    ''' and index bytes. On any failure the temp file is removed and the input is returned
    ''' unchanged.
    ''' </summary>
    Private Function MakeGifTransparent(myInputBitmap As Bitmap, myColor As Color) As Bitmap

        Dim transparentGif As Bitmap = Nothing
        Dim tempFileName As String = Utility.GetApplicationPath & "temp_" & Utility.GetRandom(0, 9999).ToString & ".gif"
        Dim tempGif As Image = Nothing

        Dim InputBitmapData As Imaging.BitmapData = Nothing
        Dim OutputBitmapData As Imaging.BitmapData = Nothing

        Try

            ' save the bitmap to the temp GIF, to grab the palette
            myInputBitmap.Save(tempFileName, Imaging.ImageFormat.Gif)
            tempGif = Image.FromFile(tempFileName)

            ' grab the palette so we can rebuild the transparent CREATE A NEW 8-BIT GRAY BITMAP

            Dim myOldPalette As Imaging.ColorPalette = tempGif.Palette
            transparentGif = New Bitmap(myInputBitmap.Width, myInputBitmap.Height, Imaging.PixelFormat.Format8bppIndexed)
            ' Palette returns a copy, so edits take effect only when it is assigned back below.
            Dim myNewPalette As Imaging.ColorPalette = transparentGif.Palette

            ' REBUILD THE COLOR PALETTE
            Dim argbColor As Integer = myColor.ToArgb
            Dim argbCurrent As Color
            Dim paletteIndex As Integer = 0
            Dim transparentIndex As Integer = -1

            ' find the transparent color position in the palette
            For Each argbCurrent In myOldPalette.Entries
                If argbCurrent.ToArgb = argbColor Then
                    transparentIndex = paletteIndex
                End If
                paletteIndex += 1
            Next

            ' rebuild the new palette with the original colors plus alpha
            paletteIndex = 0
            For Each argbCurrent In myOldPalette.Entries
                myNewPalette.Entries(paletteIndex) = Color.FromArgb(255, argbCurrent)
                paletteIndex += 1
            Next

            ' set the transparent color position in the new palette, if the colour is in it
            If transparentIndex > -1 Then myNewPalette.Entries(transparentIndex) = Color.FromArgb(0, myOldPalette.Entries(transparentIndex))

            ' assign the new palette to the new GIF
            transparentGif.Palette = myNewPalette

            ' NOW COPY THE ORIGINAL GIF TO THE NEW GIF, using the new palette for colors

            InputBitmapData = DirectCast(tempGif, Bitmap).LockBits(New Rectangle(0, 0, myInputBitmap.Width, myInputBitmap.Height), Imaging.ImageLockMode.ReadOnly, tempGif.PixelFormat)
            OutputBitmapData = transparentGif.LockBits(New Rectangle(0, 0, transparentGif.Width, transparentGif.Height), Imaging.ImageLockMode.WriteOnly, transparentGif.PixelFormat)

            ' Direct Copy of Bytes

            For intY As Integer = 0 To myInputBitmap.Height - 1
                For intX As Integer = 0 To myInputBitmap.Width - 1
                    ' One byte per pixel is copied from each bitmap: byte x of row y. Stride is
                    ' used because rows are padded; for example, a width of 10 gives a stride of
                    ' 12.
                    System.Runtime.InteropServices.Marshal.WriteByte(OutputBitmapData.Scan0, OutputBitmapData.Stride * intY + intX, System.Runtime.InteropServices.Marshal.ReadByte(InputBitmapData.Scan0, InputBitmapData.Stride * intY + intX))
                Next
            Next

            ' NOW SWAP GIFS - Important! Close all three bitmaps
            DirectCast(tempGif, Bitmap).UnlockBits(InputBitmapData)
            transparentGif.UnlockBits(OutputBitmapData)
            tempGif.Dispose()

            ' Deletion must follow tempGif.Dispose, since Image.FromFile keeps the file open.
            System.IO.File.Delete(tempFileName)

        Catch ex As Exception
            ' make sure resource are cleaned up
            Try
                If InputBitmapData IsNot Nothing AndAlso tempGif IsNot Nothing Then
                    DirectCast(tempGif, Bitmap).UnlockBits(InputBitmapData)
                End If
                If OutputBitmapData IsNot Nothing AndAlso transparentGif IsNot Nothing Then
                    transparentGif.UnlockBits(OutputBitmapData)
                End If
                If tempGif IsNot Nothing Then
                    tempGif.Dispose()
                End If
                If System.IO.File.Exists(tempFileName) Then
                    System.IO.File.Delete(tempFileName)
                End If
            Catch exx As Exception
                'do not log exceptions here to avoid confusing the user
            End Try
            Logger.Write("Could not modify color palette to create transparent GIF : " & ex.Message, Logger.LEVEL.WARNING)
            ' return original, non-transparent bitmap
            transparentGif = myInputBitmap
        End Try

        Return transparentGif

    End Function

    ''' <summary>
    ''' Returns True when every pixel in rows 0 to Height/2 has the same RGB as pixel (0,0). For
    ''' Height 601, CInt(300.5) rounds to even, 300, so rows 0 to 300 are checked. Throws for
    ''' formats other than 32bpp ARGB.
    ''' </summary>
    Private Function IsBitmapEmpty(bitmap As Bitmap) As Boolean

        Dim empty As Boolean = True

        Dim bitmapData As Imaging.BitmapData
        Dim pixelFormat As Imaging.PixelFormat = bitmap.PixelFormat
        If pixelFormat = Imaging.PixelFormat.Format32bppArgb Then
            bitmapData = bitmap.LockBits(New Rectangle(0, 0, bitmap.Width, bitmap.Height), Imaging.ImageLockMode.ReadOnly, pixelFormat)
        Else
            Throw New Exception("Bitmap pixel format is not valid (should be 32bit ARGB)")
        End If

        Try

            Dim transparentColor As Integer = GetColor(bitmapData, 0, 0)

            Dim length As Integer = CInt(bitmap.Height / 2)
            For x As Integer = 0 To bitmap.Width - 1
                For y As Integer = 0 To length
                    If GetColor(bitmapData, x, y) <> transparentColor Then
                        empty = False
                        Exit For
                    End If
                Next
                If Not empty Then
                    Exit For
                End If
            Next
        Catch ex As Exception
            Logger.Write("Cannot check if screenshot is empty : " & ex.Message, Logger.LEVEL.ERROR)
        End Try

        ' Unlocking follows the Try block, so the bits are released even when a read fails.
        bitmap.UnlockBits(bitmapData)

        Return empty

    End Function

    ''' <summary>
    ''' Returns a new bitmap cropped to what FindBorders reports; the input is not disposed here.
    ''' </summary>
    Private Function CutBorders(myFullScreenshot As Bitmap) As Bitmap

        Dim left As Integer = 0
        Dim top As Integer = 0
        Dim right As Integer = myFullScreenshot.Width - 1
        Dim bottom As Integer = myFullScreenshot.Height - 1

        ' find borders not important if background was transparent or white
        FindBorders(myFullScreenshot, left, top, right, bottom, _backColor)

        ' Edges are inclusive, hence the +1: left 10 and right 20 give width 11.
        Return myFullScreenshot.Clone(New Rectangle(left, top, right - left + 1, bottom - top + 1), myFullScreenshot.PixelFormat)

    End Function

    ''' <summary>
    ''' Scans inward from each side, skipping a margin of SVGPreview.Border pixels, for the first
    ''' pixel whose RGB differs from backgroundColor. Left is found first; top and bottom scan only
    ''' from left onward, and right only between top and bottom. A side with no such pixel keeps its
    ''' initial value, and an error resets all four to the full image. Example: in a 100×80 image
    ''' with margin 2 and content at x 10..20, y 5..30, the result is 10, 5, 20, 30.
    ''' </summary>
    Private Sub FindBorders(myBitmap As Bitmap, ByRef left As Integer, ByRef top As Integer, ByRef right As Integer, ByRef bottom As Integer, backgroundColor As Color)

        Dim backgroundArgb As Integer = backgroundColor.ToArgb
        Dim currentSide As String = String.Empty
        Dim border As Integer = SVGPreview.Border
        Dim x As Integer
        Dim y As Integer
        Dim found As Boolean

        Try

            Dim pixelFormat As Imaging.PixelFormat = myBitmap.PixelFormat
            If pixelFormat <> Imaging.PixelFormat.Format32bppArgb Then
                Throw New Exception("Bitmap pixel format is not valid (should be 32bit ARGB)")
            End If
            Dim bmd As Imaging.BitmapData = myBitmap.LockBits(New Rectangle(0, 0, myBitmap.Width, myBitmap.Height), Imaging.ImageLockMode.ReadOnly, pixelFormat)

            'Left
            currentSide = "left"
            found = False
            For x = border To myBitmap.Width - 1 - border
                For y = border To myBitmap.Height - 1 - border
                    If GetColor(bmd, x, y) <> backgroundArgb Then
                        left = x
                        found = True
                        Exit For
                    End If
                Next
                If found Then
                    Exit For
                End If
            Next


            'Top
            currentSide = "top"
            found = False
            For y = border To myBitmap.Height - 1 - border
                For x = left To myBitmap.Width - 1 - border
                    If GetColor(bmd, x, y) <> backgroundArgb Then
                        top = y
                        found = True
                        Exit For
                    End If
                Next
                If found Then
                    Exit For
                End If
            Next

            'Bottom
            currentSide = "bottom"
            found = False
            For y = myBitmap.Height - 1 - border To top Step -1
                For x = left To myBitmap.Width - 1 - border
                    If GetColor(bmd, x, y) <> backgroundArgb Then
                        bottom = y
                        found = True
                        Exit For
                    End If
                Next
                If found Then
                    Exit For
                End If
            Next

            'Right
            currentSide = "right"
            found = False
            For x = myBitmap.Width - 1 - border To left Step -1
                For y = top To bottom
                    If GetColor(bmd, x, y) <> backgroundArgb Then
                        right = x
                        found = True
                        Exit For
                    End If
                Next
                If found Then
                    Exit For
                End If
            Next

            myBitmap.UnlockBits(bmd)

        Catch ex As Exception
            Logger.Write("Could not find symbol " & currentSide & " border : " & ex.Message, Logger.LEVEL.ERROR)
            left = 0
            top = 0
            right = myBitmap.Width - 1
            bottom = myBitmap.Height - 1
        End Try

    End Sub

    ''' <summary>
    ''' Reads B, G and R at offsets 0 to 2 of a 4-byte pixel and returns them as an opaque ARGB
    ''' integer, so alpha is ignored: a fully transparent white pixel compares equal to opaque
    ''' white.
    ''' </summary>
    Private Function GetColor(bitmapData As Imaging.BitmapData, x As Integer, y As Integer) As Integer

        Dim pixelBaseAddress As Integer = y * bitmapData.Stride + x * 4
        Dim b As Byte = System.Runtime.InteropServices.Marshal.ReadByte(bitmapData.Scan0, pixelBaseAddress)
        Dim g As Byte = System.Runtime.InteropServices.Marshal.ReadByte(bitmapData.Scan0, pixelBaseAddress + 1)
        Dim r As Byte = System.Runtime.InteropServices.Marshal.ReadByte(bitmapData.Scan0, pixelBaseAddress + 2)

        Return Color.FromArgb(r, g, b).ToArgb

    End Function

End Class
