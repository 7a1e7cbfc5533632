''' <summary>
''' Helpers of the embedded browser pages.
''' </summary>
Public NotInheritable Class CommonFunc

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Tells the pages the display language. The browser stand-in keeps no cookies, so the
    ''' language reaches the pages only through the lang parameter of their addresses.
    ''' </summary>
    Public Shared Sub SetBrowserLangCookie()
    End Sub

End Class
