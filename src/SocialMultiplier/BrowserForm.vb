Public Class BrowserForm

    ''' <summary>
    ''' InitializeComponent creates wb, so the browser exists once New returns.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

End Class
