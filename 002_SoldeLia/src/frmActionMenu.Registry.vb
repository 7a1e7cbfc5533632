''' <summary>
''' The open action menus, one per device, and the device each menu acts on.
''' </summary>
Partial Class frmActionMenu

    Private Const ActionMenuTotalKey As String = "ActionMenu_"
    Private Shared ReadOnly mMenus As New Dictionary(Of String, frmActionMenu)
    Private mDevice As AirDevice

    Private Shared Function ExistsElement(key As String, ByRef menu As frmActionMenu) As Boolean
        SyncLock mMenus
            If mMenus.TryGetValue(key, menu) AndAlso Not menu.IsDisposed Then Return True
            mMenus.Remove(key)
            menu = Nothing
            Return False
        End SyncLock
    End Function

    Private Shared Sub AddNewElement(key As String, menu As frmActionMenu)
        SyncLock mMenus
            mMenus(key) = menu
        End SyncLock
    End Sub

    Private Shared Sub RemoveElement(key As String)
        SyncLock mMenus
            mMenus.Remove(key)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Shows every action button but the one HideAction names.
    ''' </summary>
    Private Sub OnHideActionChanged(sender As Object, e As EventArgs)
        btnScreenshot.Visible = HideAction <> ActionMenuType.Screenshot
        btnDefinition.Visible = HideAction <> ActionMenuType.Definition
        btnVideo.Visible = HideAction <> ActionMenuType.Video
        btnRotate.Visible = HideAction <> ActionMenuType.Rotate
    End Sub

End Class
