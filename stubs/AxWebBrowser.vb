' Stand-in for the ActiveX browser AxSHDocVw.AxWebBrowser (Internet Explorer, not to be had here):
' a plain control that takes CSVGPreview's Navigate calls and shows nothing.
Namespace Global.AxSHDocVw

    Public Class AxWebBrowser
        Inherits Control

        Public Sub Navigate(url As String)
        End Sub
    End Class

End Namespace
