Imports System.Web.Script.Serialization

Partial Public Class frmVNC

    ''' <summary>
    ''' The widget buttons on the mirror (start, home, back, recent apps); each button's Tag is
    ''' its key's entry in DictWidgets.
    ''' </summary>
    Friend WithEvents pnlWidgets As New Panel()

    Private Enum WidgetKeyEnum
        BottomStart
        BottomHome
        BottomReturn
        BottomRecent
    End Enum

    Private ReadOnly DictWidgets As New Dictionary(Of WidgetKeyEnum, Object) From {
        {WidgetKeyEnum.BottomStart, WidgetKeyEnum.BottomStart.ToString()},
        {WidgetKeyEnum.BottomHome, WidgetKeyEnum.BottomHome.ToString()},
        {WidgetKeyEnum.BottomReturn, WidgetKeyEnum.BottomReturn.ToString()},
        {WidgetKeyEnum.BottomRecent, WidgetKeyEnum.BottomRecent.ToString()}}

    ''' <summary>
    ''' Reads the cached lists of installed apps: a JSON object of product name to package names.
    ''' </summary>
    Private Class InstalledAppsParser
        Public Function LoadFromString(strJson As String) As Dictionary(Of String, List(Of String))
            Dim result As New Dictionary(Of String, List(Of String))
            If String.IsNullOrEmpty(strJson) Then Return result
            Dim parsed = New JavaScriptSerializer().Deserialize(Of Dictionary(Of String, List(Of String)))(strJson)
            If parsed IsNot Nothing Then result = parsed
            Return result
        End Function
    End Class

    Private Shared ReadOnly parser As New InstalledAppsParser()

    ''' <summary>
    ''' The device this window mirrors.
    ''' </summary>
    Public ReadOnly Property GetDevice As AirDevice
        Get
            Return mDevice
        End Get
    End Property

    ''' <summary>
    ''' Tells the server which devices are being listened to now.
    ''' </summary>
    Private Sub SendListeningToServer(lstIds As List(Of String), dev As AirDevice)
        If m_Socket Is Nothing Then Return
        Dim strPid As String = Nothing
        m_Socket.Send(If(dev, mDevice), "listening", String.Join(",", lstIds), strPid)
    End Sub

    ''' <summary>
    ''' Tells the phone which devices are still being listened to.
    ''' </summary>
    Private Sub SendListeningToClient(lstIds As List(Of String))
        If mDevice Is Nothing Then Return
        Dim json As New quameVik.CoreFoundation.JsonObject()
        json("cmd") = "listening"
        json("ids") = String.Join(",", lstIds)
        mDevice.SendSocketCommand(json)
    End Sub

End Class
