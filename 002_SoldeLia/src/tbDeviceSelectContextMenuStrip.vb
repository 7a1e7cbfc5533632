' Draws a dark drop-down that lists devices, one 12-pixel row per tbMenuStripItem, and reports the
' clicked row through OnDeviceSelectedChange. RefresDevice stores the socket and the current
' device and sizes the strip to its item count. OnPaint reads that device to mark the matching row
' as selected, so RefresDevice should run before the strip paints. OnPaint also writes each row's
' rectangle into the item's Bounds, and OnMouseDown hit-tests the mouse against those stored
' rectangles, so clicks follow the last painted layout.
Imports System.Runtime.InteropServices
Imports quameVik.Components
Imports quameVik.Android

Public Class tbDeviceSelectContextMenuStrip
    Inherits ContextMenuStrip

    ''' <summary>
    ''' The item's width.
    ''' </summary>
    ''' <remarks></remarks>
    Dim intItemWidth As Integer = 288 * 96 \ 240

    ''' <summary>
    ''' The item's height.
    ''' </summary>
    ''' <remarks></remarks>
    Dim intItemHeight As Integer = 32 * 96 \ 240

    ''' <summary>
    ''' The item background images.
    ''' </summary>
    ''' <remarks></remarks>
    Dim img1 As Image = My.Resources.ResourceSharp240.bg_selected_offline_a8x1_dark
    ''' <summary>
    ''' The selected-row background for every module except Mirror and Screencast; OnPaint also
    ''' scales the status icons from its size.
    ''' </summary>
    Dim img2 As Image = My.Resources.ResourceSharp240.bg_selected_online_a8x1_dark
    ''' <summary>
    ''' The selected-row background used only when the module is Screencast.
    ''' </summary>
    Dim img3 As Image = My.Resources.ResourceSharp240.bg_outofmemory_online_a8x1_dark
    Dim img4 As Image = My.Resources.ResourceSharp240.bg_outofmemory_online_dark_a8x1_dark
    ''' <summary>
    ''' Stretched over rows that are neither selected nor hovered, after a black fill.
    ''' </summary>
    Dim img5 As Image = My.Resources.ResourceSharp240.bg_online_padding_watchdog_dark_43x96_dark

    ''' <summary>
    ''' The item's padding for vertical edge.
    ''' </summary>
    ''' <remarks></remarks>
    Dim intEdge As Integer = 32 * 96 \ 240


    ''' <summary>
    ''' The left padding.
    ''' </summary>
    ''' <remarks></remarks>
    Dim intLeftPadding As Integer = 2
    ''' <summary>
    ''' The right padding.
    ''' </summary>
    ''' <remarks></remarks>
    Dim intRightPadding As Integer = 43 * 96 \ 240

    ''' <summary>
    ''' The backslash is integer division, so the size is 11*96\240 = 4; Math.Max keeps the size at
    ''' least 1 if the factors ever shrink.
    ''' </summary>
    Dim iFont As Font = New Font("Segoe UI", Math.Max(11 * 96 \ 240, 1))
    Dim colTextColor As Color = Color.White
    ''' <summary>
    ''' The fill color for a hovered row that is not the selected device.
    ''' </summary>
    Dim clHilited As Color = ColorTranslator.FromHtml("#505050")

    ''' <summary>
    ''' The module type that both painting and the Network check in OnMouseDown read.
    ''' </summary>
    Dim eModuleType As ModuleType
    Dim imgColorBack As Image
    ''' <summary>
    ''' Used for the title and memo lines: 9*96\240 = 3.
    ''' </summary>
    Dim iFont2 As Font = New Font("Segoe UI", Math.Max(9 * 96 \ 240, 1))

#Region "OnDeviceSelectedChange"
    ''' <summary>
    ''' Occurs when the select device in DevSelectButton has changed.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnDeviceSelectedChange As EventHandler(Of AirEventArgs)
#End Region

    ''' <summary>
    ''' Initailizes the new instance of the tbDeviceSelectContextMenuStrip class.
    ''' </summary>
    ''' <param name="uctUnreadCountType">ModuleType</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal uctUnreadCountType As ModuleType)
        ' Goes through the property rather than the field so that the background image is chosen
        ' as well.
        Me.ModuleType = uctUnreadCountType
    End Sub

    ''' <summary>
    ''' Present of module type
    ''' </summary>
    Public Property ModuleType As ModuleType
        Set(value As ModuleType)
            eModuleType = value
            ' A module type with no case here leaves the image that was picked before, or Nothing
            ' on first use.
            Select Case value
                Case ModuleType.Mirror
                    imgColorBack = My.Resources.ResourceSharp240.bg_selected_blue_a8x1
                Case ModuleType.File
                    imgColorBack = My.Resources.ResourceSharp240.bg_selected_orange_a8x1
                Case ModuleType.Alerts
                    imgColorBack = My.Resources.ResourceSharp240.bg_selected_orange_a8x1
                Case ModuleType.Screencast
                    imgColorBack = My.Resources.ResourceSharp240.bg_selected_mauve_5x1
                Case ModuleType.Message
                    imgColorBack = My.Resources.ResourceSharp240.bg_selected_green_a8x1
                Case ModuleType.TV
                    imgColorBack = My.Resources.ResourceSharp240.bg_selected_purple
            End Select
        End Set
        Get
            Return eModuleType
        End Get
    End Property

    ''' <summary>
    ''' The socket is passed on as the sender of OnDeviceSelectedChange, not the strip itself.
    ''' </summary>
    Private _airSocket As AirSocket
    ''' <summary>
    ''' The currently selected device; OnPaint compares each row's device id against it.
    ''' </summary>
    Private _airDevice As AirDevice

    Sub RefresDevice(ByVal airSocket As AirSocket, ariDevice As AirDevice, inWidth As Integer)
        Me._airSocket = airSocket
        Me._airDevice = ariDevice
        MyBase.Width = inWidth
        ' Both sizes are 32*96\240 = 12, so three items give 12*3 + 12*2 = 60 pixels, including
        ' one edge above and one below the rows.
        MyBase.Height = intItemHeight * MyBase.Items.Count + intEdge * 2
        ' Invalidate repaints the rows so the selection mark follows the new device.
        Me.Invalidate()
    End Sub

    Private Sub ClearAllHiliteItems()
        For Each sti As ToolStripItem In Me.Items
            ' This changes only BackColor; it does not touch the Hilited flag that OnPaint reads.
            sti.BackColor = Color.Transparent
        Next
    End Sub

    ''' <summary>
    ''' Left empty so that the base control draws no background; OnPaint fills each row itself.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    ''' <summary>
    ''' Left empty so that no grip is drawn beside the rows.
    ''' </summary>
    Protected Overrides Sub OnPaintGrip(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Starts at 0, not intEdge, so the first row is drawn at the very top of the strip.
        Dim intY As Integer
        For Each tsi As ToolStripItem In Me.Items
            If TypeOf tsi Is tbMenuStripItem Then
                Dim mnu As tbMenuStripItem = CType(tsi, tbMenuStripItem)

                Dim g As Graphics = e.Graphics
                Dim rtItem As New Rectangle(New Point(0, intY), New Size(intItemWidth, intItemHeight))
                ' AndAlso skips the cast when MenuData is Nothing. A row whose device id equals
                ' the current device gets the selected background for the module: img1 for Mirror,
                ' img3 for Screencast and img2 for the rest.
                If (mnu.MenuData IsNot Nothing) AndAlso CType(mnu.MenuData, AirDevice).DeviceId = Me._airDevice.DeviceId Then
                    Select Case eModuleType
                        Case ModuleType.Mirror
                            g.DrawImage(img1, rtItem)
                        Case ModuleType.File
                            g.DrawImage(img2, rtItem)
                        Case ModuleType.Alerts
                            g.DrawImage(img2, rtItem)
                        Case ModuleType.Screencast
                            g.DrawImage(img3, rtItem)
                        Case ModuleType.Message
                            g.DrawImage(img2, rtItem)
                        Case ModuleType.TV
                            g.DrawImage(img2, rtItem)
                    End Select
                Else
                    ' Rows that are not selected show the gray hover fill when Hilited is set.
                    If mnu.Hilited Then
                        Using brHilited As New SolidBrush(clHilited)
                            g.FillRectangle(brHilited, rtItem)
                        End Using
                    Else
                        g.FillRectangle(Brushes.Black, rtItem)
                        g.DrawImage(img5, rtItem)
                    End If
                End If

                ' OnMouseDown hit-tests against these stored bounds, so they must match what was
                ' drawn.
                mnu.Bounds = rtItem

                Dim intX As Integer = intLeftPadding

                Dim airDevice As AirDevice = CType(mnu.MenuData, AirDevice)
                If airDevice.Status = EnumDeviceStatus.Online Then
                    ' Both branches compute the same scaling size from img2; only the online or
                    ' offline icon differs.
                    mnu.ImageScalingSize = New Size(CType(img2.Width, Single) * 96 \ 150, CType(img2.Height, Single) * 96 \ 150)
                    mnu.Image = My.Resources.ResourceSharp240.ic_history_online_14x14_white_bg_dark
                Else
                    mnu.ImageScalingSize = New Size(CType(img2.Width, Single) * 96 \ 150, CType(img2.Height, Single) * 96 \ 150)
                    mnu.Image = My.Resources.ResourceSharp240.ic_history_offline_14x14_white_bg_dark
                End If

                'Draw ImgBg
                g.DrawImage(mnu.Image, intX, intY + 9 * 96 \ 240)

                'Draw title
                intX += mnu.Image.Width + 2
                ' The title starts after the 2-pixel left padding, the icon and a 2-pixel gap, 1
                ' pixel (4*96\240) below the row top.
                TextRenderer.DrawText(e.Graphics,
                                      mnu.Text,
                                      iFont2,
                                      New Point(intX, intY + 4 * 96 \ 240),
                                      Color.FromArgb(230, 230, 230),
                                      TextFormatFlags.NoPadding Or TextFormatFlags.Top Or TextFormatFlags.NoClipping Or TextFormatFlags.SingleLine)

                'Draw status
                Dim szStatus As Size = TextRenderer.MeasureText(e.Graphics,
                                                                mnu.Status,
                                                                iFont,
                                                                New Size(Me.Width, Me.Height),
                                                                TextFormatFlags.NoPadding Or TextFormatFlags.Top Or TextFormatFlags.NoClipping Or TextFormatFlags.SingleLine)
                ' The status text is measured first so that its right end sits 17 pixels
                ' (43*96\240) from the strip's right edge.
                TextRenderer.DrawText(e.Graphics,
                                      mnu.Status,
                                      iFont,
                                      New Point(Me.Width - intRightPadding - szStatus.Width, intY + 18 * 96 \ 240),
                                      colTextColor,
                                      TextFormatFlags.NoPadding Or TextFormatFlags.Top Or TextFormatFlags.NoClipping Or TextFormatFlags.SingleLine)

                'Draw memo
                TextRenderer.DrawText(e.Graphics,
                                      mnu.MemoInfo,
                                      iFont2,
                                      New Point(intX, intY + 19 * 96 \ 240),
                                      Color.FromArgb(117, 117, 117),
                                      TextFormatFlags.NoPadding Or TextFormatFlags.Top Or TextFormatFlags.NoClipping Or TextFormatFlags.SingleLine)

                'Draw Line
                Dim imgBorderColorBack As Image = My.Resources.ResourceSharp240.bg_rows_device_choice_divide_43x1_dark
                ' The divider goes on the row's last pixel line: with a row top of 24 it lands at
                ' 24 + 12 - 1 = 35.
                g.DrawImage(imgBorderColorBack, New Point(0, intY + intItemHeight - 1))

            End If
            ' Advances for every item, so a non-tbMenuStripItem still takes up a blank row-high
            ' slot.
            intY += intItemHeight
        Next
    End Sub

    ''' <summary>
    ''' Identify which item clicked.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Calls the base handler first, so normal ToolStrip mouse handling runs before the row
        ' check.
        MyBase.OnMouseDown(e)
        ' The shared instance's NewDevice is used as the current device only when RefresDevice has
        ' not yet set one.
        Dim dev As AirDevice = CType(tbContextmenuStrip.Instance.NewDevice, AirDevice)
        If _airDevice Is Nothing Then _airDevice = dev
        ' eModuleType.Network reaches the enum member through the instance, so this compares
        ' against the name of ModuleType.Network whatever the current module is. On a match the
        ' strip only hides and raises no event.
        If dev.MarketName = eModuleType.Network.ToString Then
            Me.Hide()
        Else
            For Each tsi As ToolStripItem In Me.Items
                If TypeOf tsi Is tbMenuStripItem Then
                    Dim mnu As tbMenuStripItem = CType(tsi, tbMenuStripItem)
                    ' Matches the click against the bounds stored by the last paint.
                    If mnu.Bounds.Contains(e.X, e.Y) Then
                        Dim xx As tbMenuStripItem = CType(tsi, tbMenuStripItem)
                        ' The event fires in both branches: with the clicked device when it
                        ' differs from the current one, otherwise with the current device.
                        If _airDevice.DeviceId <> CType(xx.MenuData, AirDevice).DeviceId Then
                            RaiseEvent OnDeviceSelectedChange(_airSocket, New AirEventArgs(CType(xx.MenuData, AirDevice)))
                        Else
                            RaiseEvent OnDeviceSelectedChange(_airSocket, New AirEventArgs(_airDevice))
                        End If
                        ' Rows do not overlap, so the first hit is the only one and the loop stops
                        ' there.
                        Exit For
                    End If
                End If
            Next
        End If

    End Sub

End Class
