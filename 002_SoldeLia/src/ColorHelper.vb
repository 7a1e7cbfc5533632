' Holds a palette of shared Color fields that forms and controls read by name, plus a two-level
' image table and overloaded background-image lookups keyed by back color, separator color and
' anchor side. Every field is set by its initializer when the class is first touched and stays
' writable, so assigning one changes the color that every later reader gets. Values built with
' three-argument FromArgb are fully opaque, and the rest are named colors such as Color.White or
' Color.Black.
Imports System.Windows.Forms
Imports System.Drawing

Public Class ColorHelper

    ''' <summary>
    ''' Off-white at 250 per channel sits five steps under the pure 255 white of AirCloudBackColor
    ''' and 25 steps above FocusBackgroupColor at 225, so the three form a light-to-darker ladder.
    ''' </summary>
    Public Shared BackgroupColor As Color = Color.FromArgb(250, 250, 250)
    Public Shared AirCloudBackColor As Color = Color.FromArgb(255, 255, 255)

    'windows 控件最浅背景色
    Public Shared FocusBackgroupColor As Color = Color.FromArgb(225, 225, 225)
    ''' <summary>
    ''' Button的白色文字颜色
    ''' </summary>
    Public Shared ButtonWhiteTextColor As Color = Color.FromArgb(255, 255, 255)
    Public Shared SeparateColor As Color = Color.FromArgb(210, 210, 210)
    ''' <summary>
    ''' Not a pure grey: green 216 is above red 210 and blue 211, which gives a faint green cast
    ''' next to the neutral 210 of SeparateColor.
    ''' </summary>
    Public Shared ImageOutline As Color = Color.FromArgb(210, 216, 211)

    ''' <summary>
    ''' Color.White draws the same as FromArgb(255, 255, 255), but Equals between them returns False
    ''' because only the first carries a known-color name, which matters wherever colors are
    ''' compared or used as dictionary keys.
    ''' </summary>
    Public Shared GroupRowBackgroupColor As Color = Color.White

    'windows AirMirror背景色
    Public Shared AirMirrorBackgroupColor As Color = Color.FromArgb(254, 254, 254)
    'windows AirMirror loading提示文字
    Public Shared AirMirrorLoadingTextColor As Color = Color.FromArgb(240, 240, 240)
    Public Shared FloatingFoucsTextColor As Color = Color.FromArgb(143, 143, 143)
    Public Shared TextEditorTitleColor As Color = Color.FromArgb(149, 149, 149)
    Public Shared CheckboxDisabletextColor As Color = Color.FromArgb(155, 155, 155)
    Public Shared CheckboxEnableTextColor As Color = Color.Black
    Public Shared ShareCodeTextColor As Color = Color.FromArgb(81, 89, 100)

    Public Shared FloatingBackColor As Color = Color.White
    Public Shared TextColor As Color = Color.Black

    ''' <summary>
    ''' 登录面板的文字颜色
    ''' </summary>
    Public Shared LoginTextColor As Color = Color.FromArgb(159, 159, 159)
    ''' <summary>
    ''' 登录面板的 title 的颜色
    ''' </summary>
    Public Shared LoginTitleColor As Color = Color.FromArgb(70, 70, 70)

    Public Shared DeviceListViewBackColor As Color = Color.White

    Public Shared BusinessFileBg As Color = Color.FromArgb(238, 238, 238)
    Public Shared BusinessDisableTextColor As Color = Color.FromArgb(205, 205, 205)
    Public Shared BusinessLogin As Color = Color.FromArgb(193, 193, 193)
    ''' <summary>
    ''' Blue link tone: blue is at its maximum 255 while red 64 and green 158 stay lower, unlike the
    ''' neutral greys around it.
    ''' </summary>
    Public Shared BusinessLoginActiveLink As Color = Color.FromArgb(64, 158, 255)
    Public Shared BusinessCheckboxTextColor As Color = Color.FromArgb(153, 153, 153)
    Public Shared BusinessTipTextColor As Color = Color.FromArgb(109, 113, 119)
    ''' <summary>
    ''' 文件进度
    ''' </summary>
    Public Shared FileTransferListNodeProcessBgColor As Color = Color.FromArgb(216, 244, 223)
    ''' <summary>
    ''' Bar color for transfer progress; its background partner above (216, 244, 223) keeps the same
    ''' green-led hue at much lower saturation.
    ''' </summary>
    Public Shared FileTransferListNodeProcessColor As Color = Color.FromArgb(43, 188, 78)

    Public Shared USBDebugGuideBackColor As Color = Color.FromArgb(243, 243, 243)

    Public Shared AirMirrorSubButtonTextColor As Color = Color.FromArgb(84, 84, 84)

    Public Shared NearbySearchingTextColor As Color = Color.FromArgb(85, 85, 85)

    Public Shared AirSOSTextColor As Color = Color.FromArgb(115, 115, 115)

    Public Shared NearbyTransferListNameTextColor As Color = Color.FromArgb(64, 64, 64)
    Public Shared NearbyTransferListSizeTextColor As Color = Color.FromArgb(128, 128, 128)
    Public Shared DataGridViewTextColor As Color = Color.Black

    Public Shared BusinessPushFileComponentBg As Color = Color.FromArgb(248, 248, 248)
    Public Shared BusinessPushFileButtonTextColor As Color = Color.FromArgb(85, 161, 237)
    Public Shared BusinessPushFileResultSeperatorColor As Color = Color.FromArgb(255, 255, 255)

    Public Shared USBDebugGuideTitleTextColor As Color = Color.FromArgb(74, 74, 74)
    Public Shared USBDebugGuideSubTitleTextColor As Color = Color.FromArgb(100, 100, 100)
    Public Shared AirImeUSBTextColor As Color = Color.FromArgb(85, 160, 236)
    Public Shared AirCloudVideoLinkColor As Color = Color.FromArgb(38, 122, 216)

    Public Shared AirMirrorViewSettingLink As Color = Color.FromArgb(23, 119, 255)

    Public Shared PhoneDataAuthLinkColor As Color = Color.FromArgb(8, 124, 255)
    Public Shared ImageViewRetryLinkColor As Color = Color.FromArgb(55, 163, 255)
    Public Shared FloatingBgColor As Color = Color.FromArgb(66, 198, 98)

    Public Shared FileManagementStatePanelBg As Color = Color.FromArgb(171, 171, 171)
    Public Shared HomePageToolPanelBg As Color = Color.FromArgb(246, 246, 246)
    Public Shared ShareCodeFocusedColor As Color = Color.FromArgb(89, 198, 98)

    Public Shared BusinessGroupDeviceCountTextColor As Color = Color.FromArgb(171, 171, 171)
    Public Shared BusinessRemarkTextColor As Color = Color.FromArgb(164, 164, 164)
    ''' <summary>
    ''' Battery shades step from red (239, 95, 95) through amber (225, 180, 82) to green (106, 218,
    ''' 132); no charge thresholds are defined here, so whoever picks a shade decides the cut-offs.
    ''' </summary>
    Public Shared BusinessLowBatteryColor As Color = Color.FromArgb(239, 95, 95)
    Public Shared BusinessMidBatteryColor As Color = Color.FromArgb(225, 180, 82)
    Public Shared BusinessHighBatteryColor As Color = Color.FromArgb(106, 218, 132)
    Public Shared BusinessPushFileBgColor As Color = Color.White
    Public Shared BusinessPushFileTaskStatusTextColor As Color = Color.FromArgb(135, 135, 135)
    ''' <summary>
    ''' Failed, warning, success and delete texts use red (245, 108, 107), orange (255, 144, 0),
    ''' green (60, 172, 87) and a deeper red (244, 51, 60).
    ''' </summary>
    Public Shared BusinessPushFileFailedTextColor As Color = Color.FromArgb(245, 108, 107)
    Public Shared BusinessPushFileWarningTextColor As Color = Color.FromArgb(255, 144, 0)
    Public Shared BusinessPushFileSuccessTextColor As Color = Color.FromArgb(60, 172, 87)
    Public Shared BusinessPushDeleteTaskTextColor As Color = Color.FromArgb(244, 51, 60)
    Public Shared BusinessSeparatorBgColor As Color = Color.FromArgb(216, 216, 216)
    Public Shared BusinessButtonDisableTextColor As Color = Color.FromArgb(170, 170, 170)


    Public Shared RemoteSupportVoipConnectingBgColor As Color = Color.FromArgb(236, 236, 236)
    Public Shared RemoteSupportVoipBgColor As Color = Color.FromArgb(229, 244, 255)
    Public Shared RemoteSupportTextColor As Color = Color.FromArgb(12, 145, 239)
    Public Shared RemoteSupportEnterShareCodeTitleTextColor As Color = Color.FromArgb(91, 95, 102)
    Public Shared RemoteSupportTipTextColor As Color = Color.FromArgb(109, 109, 109)

    Public Shared CastGuideTextColor As Color = Color.FromArgb(102, 102, 102)

    ''' <summary>
    ''' Outer key is a color, inner key an anchor side, value an image; with no initializer it stays
    ''' Nothing until assigned, and Color keys compare by Equals, so a named color and its RGB twin
    ''' land in separate entries.
    ''' </summary>
    Public Shared DicBackgroupImage As Dictionary(Of Color, Dictionary(Of AnchorStyles, Image))

    Public Shared AirMirrorHintTextColor As Color = Color.FromArgb(77, 76, 90)

    Public Shared SpellErrorTextBackColor As Color = Color.FromArgb(206, 0, 0)

    Public Shared FormSeperator As Color = Color.FromArgb(222, 222, 222)

    ''' <summary>
    ''' Green close to ShareCodeFocusedColor (89, 198, 98) and FloatingBgColor (66, 198, 98) but not
    ''' equal to either, so equality checks between them return False.
    ''' </summary>
    Public Shared TextBoxUnderlineColor As Color = Color.FromArgb(67, 197, 99)

    Public Shared CastTextColor As Color = Color.FromArgb(69, 79, 97)
    Public Shared CastTitleTextColor As Color = Color.FromArgb(51, 51, 51)
    Public Shared CastButtonDisableColor As Color = Color.FromArgb(77, 204, 109)
    Public Shared USBLinkColor As Color = Color.FromArgb(67, 160, 255)
    Public Shared ExtSDTipTextColor As Color = Color.FromArgb(255, 148, 36)

    Public Shared Function GetBackgroupImage(ByVal backColor As Color, ByVal separateColor As Color, ByVal ancho As AnchorStyles) As Image
        Return Nothing
    End Function
    Public Shared Function GetBackgroupImage(ByVal backColor As Color, ByVal ancho As AnchorStyles) As Image
        Return Nothing
    End Function
    ''' <summary>
    ''' No As clause, so this overload and the later ones without one return Object rather than
    ''' Image.
    ''' </summary>
    Public Shared Function GetBackgroupImage(ByVal ancho As AnchorStyles)
        Return Nothing
    End Function
    Public Shared Function GetFocusBackgroupImage(ByVal ancho As AnchorStyles)
        Return Nothing
    End Function
    Public Shared Function GetBackgroupImage()
        Return Nothing
    End Function
    Public Shared Function GetBackgroupImage(ByVal backColor As Color, ByVal seperateColor As Color)
        Return Nothing
    End Function
    ''' <summary>
    ''' A lone Color argument binds here and is taken as the separator color; reaching the
    ''' back-color-only overload needs an AnchorStyles as the second argument.
    ''' </summary>
    Public Shared Function GetBackgroupImage(ByVal seperateColor As Color)
        Return Nothing
    End Function
    Public Shared Function GetFocusBackgroupImage()
        Return Nothing
    End Function
    Public Shared Function GetFocusBackgroupImage(ByVal seperateColor As Color)
        Return Nothing
    End Function
End Class
