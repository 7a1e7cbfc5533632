''' <summary>
''' Shared routines for a desktop shortcut and its icon image. Only ModifyShutcutEx is public, and
''' the icon helpers are private to this class.
''' </summary>
Public Class DesktopLink

    ''' <summary>
    ''' 创建快捷方式,修改快捷方式属性
    ''' </summary>
    Public Shared Sub ModifyShutcutEx(ByVal exePath As String, ByVal iconPath As String)


    End Sub

    ''' <summary>
    ''' Gives True for every index and path passed in.
    ''' </summary>
    Private Shared Function CheckIcon(ByVal intIndex As Integer, ByVal strPath As String) As Boolean
        Return True
    End Function

    Private Shared Function CreateIconImage(ByVal imgSize As Drawing.Size) As Drawing.Image
        Return Nothing
    End Function

    ''' <summary>
    ''' Takes a target size, a corner radius, a scale, a source image, a split description and a
    ''' padding in pixels.
    ''' </summary>
    Private Shared Function DrawIconImage(ByVal imgSize As Drawing.Size, ByVal intRadius As Integer, ByVal sngScale As Single, ByVal srcImage As Drawing.Image, ByVal splitInfo As quameVik.Components.tbSplitStructure, ByVal intPadding As Integer) As Drawing.Image
        Return Nothing
    End Function

End Class
