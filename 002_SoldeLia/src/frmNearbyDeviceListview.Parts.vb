Partial Class frmNearbyDeviceListview

    ''' <summary>
    ''' Whether discovery may use the network (read when the data is set up).
    ''' </summary>
    Private HadNearby As Boolean

    ''' <summary>
    ''' The trouble-shooting tip (its own small window, owned by this one) and the search guide at
    ''' the bottom.
    ''' </summary>
    Private Sub CreateTip()
        If mTip Is Nothing Then
            mTip = New frmNearbyTip()
            mTip.Owner = Me
            mTip.AirPoint = Me.PointToScreen(New Point(0, Me.ClientSize.Height \ 2))
        End If
        If mGuide Is Nothing Then
            mGuide = New ucNearbyBottom()
            mGuide.Dock = DockStyle.Bottom
            Me.pnlBottom.Controls.Add(mGuide)
        End If
    End Sub

    Private Function SearchText() As String
        Return txtSearch.Text
    End Function

    ''' <summary>
    ''' Places the tip under the list's last row.
    ''' </summary>
    Private Sub CalculateWithTip()
        Dim y As Integer = Math.Min(lvwDev.Items.Count * lvwDev.RowHeight, lvwDev.ClientSize.Height)
        mTip.AirPoint = lvwDev.PointToScreen(New Point(0, y))
    End Sub

    ''' <summary>
    ''' Fits the list's columns to its present size.
    ''' </summary>
    Private Sub CalculateAlignManagerListviewHeight()
        lvwDev.AdjustSize()
    End Sub

    ''' <summary>
    ''' Checks whether a search over mode found any nearby device. With blnWatch the check runs once
    ''' more a few seconds later (mCounter), while the search animation shows; otherwise, with no
    ''' device, the animation stops and, when blnShowTip, the trouble-shooting tip shows.
    ''' </summary>
    Private Sub CheckLostConnection(mode As AirConnectMode, blnShowTip As Boolean, Optional blnWatch As Boolean = False)
        If blnWatch Then
            RemoveHandler mCounter.Elapsed, AddressOf mCounter_Elapsed
            AddHandler mCounter.Elapsed, AddressOf mCounter_Elapsed
            mCounter.AutoReset = False
            mCounter.Interval = 5000
            mCounter.Start()
            ShowLoading()
            Return
        End If
        If NearbyHelper.Devices.Count > 0 Then Return
        HideLoading()
        If blnShowTip AndAlso mTip IsNot Nothing Then
            CalculateWithTip()
            mTip.ShowMe()
        End If
    End Sub

End Class
