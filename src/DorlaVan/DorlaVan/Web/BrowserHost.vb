Namespace DorlaVan.Web
''' <summary>
''' Opens web pages in the user's browser.
''' </summary>
Module BrowserHost
    ''' <summary>
    ''' Opens URL in the default browser through explorer.exe; Target names the caller's link and is
    ''' not used.
    ''' </summary>
    Public Sub NavLaunchURL(ByVal Target As String, ByVal URL As String)
        Process.Start("explorer.exe", URL)
    End Sub
End Module
End Namespace
