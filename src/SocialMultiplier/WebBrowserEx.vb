''' <summary>
''' A WebBrowser that carries the download-control flags for its pages. On Windows these go to
''' Internet Explorer through the control's site; no engine here takes them, so the property
''' keeps the value it is given.
''' </summary>
Public Class WebBrowserEx
    Inherits WebBrowser

    Public Property DownloadControlFlags As WebBrowserDownloadControlFlags
End Class
