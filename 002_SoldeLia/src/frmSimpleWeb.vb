Imports System.IO

''' <summary>
''' The local page a web view shows when its page cannot be loaded.
''' </summary>
Public Class frmSimpleWeb
    Inherits tbBaseGuiForm

    Private Const OfflinePage As String =
        "<!DOCTYPE html><html><head><meta charset=""utf-8""><title>Offline</title></head>" &
        "<body style=""font-family:sans-serif;text-align:center;padding-top:80px;color:#555"">" &
        "<p>{0}</p></body></html>"

    ''' <summary>
    ''' Writes the offline page (in the display language) to the temporary folder and returns its
    ''' path.
    ''' </summary>
    Public Shared Function GetOfflineHtmlFilePath() As String
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "SoldeLia_offline.html")
        Dim text As String = GetMultiLanguage("web_offline", "The page cannot be loaded. Check the network connection and try again.")
        File.WriteAllText(path, String.Format(OfflinePage, System.Net.WebUtility.HtmlEncode(text)), System.Text.Encoding.UTF8)
        Return path
    End Function

End Class
