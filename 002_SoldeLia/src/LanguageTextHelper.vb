''' <summary>
''' The program's text look-ups. Every helper below hands on to LanguageTextHelper.GetText, which
''' reads the key from the loaded language file (quameVik.CoreFoundation.LanguageInterface); a key
''' the file lacks reads as the key itself, or as the default text where the caller gives one.
''' </summary>
Public NotInheritable Class LanguageTextHelper

    Private Sub New()
    End Sub

    Public Shared Function GetText(key As String) As String
        Return GetText(key, key)
    End Function

    Public Shared Function GetText(key As String, defaultText As String) As String
        Dim text As String = Nothing
        Try
            Dim lang As quameVik.CoreFoundation.LanguageInterface = quameVik.CoreFoundation.LanguageInterface.Instance()
            If lang IsNot Nothing AndAlso Not String.IsNullOrEmpty(key) Then text = lang.GetString(key)
        Catch
            text = Nothing
        End Try
        ' The language answers a key it has no text for with the key itself.
        If String.IsNullOrEmpty(text) OrElse text = key Then Return defaultText
        Return text
    End Function

End Class

''' <summary>
''' Text functions called without a class name.
''' </summary>
Public Module LanguageFunctions

    ''' <summary>
    ''' The text of the key, or defaultText when the language file lacks it.
    ''' </summary>
    Public Function GetMultiLanguage(key As String, defaultText As String) As String
        Return LanguageTextHelper.GetText(key, defaultText)
    End Function

    ''' <summary>
    ''' Picks the Chinese or the English text by the display language of the user.
    ''' </summary>
    Public Function LNG(chineseText As String, englishText As String) As String
        If System.Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "zh" Then
            Return chineseText
        End If
        Return englishText
    End Function

    ''' <summary>
    ''' The text in the display language for a text given in the source wording.
    ''' </summary>
    Public Function TranslateData(text As String) As String
        Return LanguageTextHelper.GetText(text)
    End Function

End Module

Public NotInheritable Class LanguageHelper

    Private Sub New()
    End Sub

    Public Shared Function GetText(key As String) As String
        Return LanguageTextHelper.GetText(key)
    End Function

    Public Shared Function getValue(key As String) As String
        Return LanguageTextHelper.GetText(key)
    End Function

End Class

Public NotInheritable Class MultiLanguageManager

    Private Sub New()
    End Sub

    Public Shared Function GetString(key As String) As String
        Return LanguageTextHelper.GetText(key)
    End Function

End Class

Public Enum ColorType
    Black
    Gray
    White
    FeetBack
End Enum

Public Enum VistaFont
    Medium
End Enum

''' <summary>
''' Texts by name (Instance), and the colours and fonts the forms share.
''' </summary>
Public NotInheritable Class LanguageManager

    Private Shared ReadOnly mInstance As New LanguageManager()

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Instance As LanguageManager
        Get
            Return mInstance
        End Get
    End Property

    Public Shared Function GetColor(type As ColorType) As Color
        Select Case type
            Case ColorType.Black
                Return Color.FromArgb(51, 51, 51)
            Case ColorType.Gray
                Return Color.FromArgb(153, 153, 153)
            Case ColorType.FeetBack
                Return Color.FromArgb(0, 115, 213)
            Case Else
                Return Color.White
        End Select
    End Function

    ''' <summary>
    ''' The system's UI face (Segoe UI, or the nearest the system has) at the given size; GDI+ has
    ''' no medium weight, so Medium is drawn regular.
    ''' </summary>
    Public Shared Function GetFont(font As VistaFont, size As Single) As Font
        Return New Font("Segoe UI", size, FontStyle.Regular)
    End Function

    Public ReadOnly Property ADB_RESTART_Computer As String
        Get
            Return LanguageTextHelper.GetText("ADB_RESTART_Computer")
        End Get
    End Property

    Public ReadOnly Property Button_Subscribe_Now As String
        Get
            Return LanguageTextHelper.GetText("Button_Subscribe_Now")
        End Get
    End Property

    Public ReadOnly Property Preferences_Updating As String
        Get
            Return LanguageTextHelper.GetText("Preferences_Updating")
        End Get
    End Property

    Public ReadOnly Property Remote_AirMirror_Tips As String
        Get
            Return LanguageTextHelper.GetText("Remote_AirMirror_Tips")
        End Get
    End Property

    Public ReadOnly Property Remote_Camera_In_Use As String
        Get
            Return LanguageTextHelper.GetText("Remote_Camera_In_Use")
        End Get
    End Property

    Public ReadOnly Property Remote_Camera_Permission_Deny As String
        Get
            Return LanguageTextHelper.GetText("Remote_Camera_Permission_Deny")
        End Get
    End Property

    Public ReadOnly Property Remote_Camera_failure As String
        Get
            Return LanguageTextHelper.GetText("Remote_Camera_failure")
        End Get
    End Property

    Public ReadOnly Property Remote_Enable_Tip As String
        Get
            Return LanguageTextHelper.GetText("Remote_Enable_Tip")
        End Get
    End Property

    Public ReadOnly Property Remote_Enable_Tip_Name As String
        Get
            Return LanguageTextHelper.GetText("Remote_Enable_Tip_Name")
        End Get
    End Property

    Public ReadOnly Property Remote_Enable_Tip_Send_Name As String
        Get
            Return LanguageTextHelper.GetText("Remote_Enable_Tip_Send_Name")
        End Get
    End Property

    Public ReadOnly Property Remote_Enable_Tip_Subscribe_Premium As String
        Get
            Return LanguageTextHelper.GetText("Remote_Enable_Tip_Subscribe_Premium")
        End Get
    End Property

    Public ReadOnly Property Remote_Screenshot_Policy_Deny_Tip As String
        Get
            Return LanguageTextHelper.GetText("Remote_Screenshot_Policy_Deny_Tip")
        End Get
    End Property

    Public ReadOnly Property USB_Debug_Mode_Enable_Success As String
        Get
            Return LanguageTextHelper.GetText("USB_Debug_Mode_Enable_Success")
        End Get
    End Property

    Public ReadOnly Property USB_Debug_Mode_Loading_Tip As String
        Get
            Return LanguageTextHelper.GetText("USB_Debug_Mode_Loading_Tip")
        End Get
    End Property

    Public ReadOnly Property USB_Debug_Mode_Retry_Button As String
        Get
            Return LanguageTextHelper.GetText("USB_Debug_Mode_Retry_Button")
        End Get
    End Property

    Public ReadOnly Property USB_Debug_Mode_Success_Refresh As String
        Get
            Return LanguageTextHelper.GetText("USB_Debug_Mode_Success_Refresh")
        End Get
    End Property

    Public ReadOnly Property t4a_usb_debugging_failed_action_retry As String
        Get
            Return LanguageTextHelper.GetText("t4a_usb_debugging_failed_action_retry")
        End Get
    End Property

    Public ReadOnly Property t4a_usb_debugging_failed_action_ss As String
        Get
            Return LanguageTextHelper.GetText("t4a_usb_debugging_failed_action_ss")
        End Get
    End Property

    Public ReadOnly Property t4a_usb_debugging_failed_tip As String
        Get
            Return LanguageTextHelper.GetText("t4a_usb_debugging_failed_tip")
        End Get
    End Property

End Class

Public NotInheritable Class Localization

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Binding_Device As String
        Get
            Return LanguageTextHelper.GetText("Binding_Device", "Bind device")
        End Get
    End Property

    Public Shared ReadOnly Property Close_AirMirror_Hint_Title As String
        Get
            Return LanguageTextHelper.GetText("Close_AirMirror_Hint_Title")
        End Get
    End Property

    Public Shared ReadOnly Property Device_Already_Exist_Binding_hint As String
        Get
            Return LanguageTextHelper.GetText("Device_Already_Exist_Binding_hint", "A phone that is not bound to your account is connected over USB. Bind it to this account?")
        End Get
    End Property

    Public Shared ReadOnly Property Hint_No_More_Show As String
        Get
            Return LanguageTextHelper.GetText("Hint_No_More_Show")
        End Get
    End Property

    Public Shared ReadOnly Property Main_Page_Close_AirMirror_Msg As String
        Get
            Return LanguageTextHelper.GetText("Main_Page_Close_AirMirror_Msg")
        End Get
    End Property

    Public Shared ReadOnly Property Main_Page_Close_AirPlay As String
        Get
            Return LanguageTextHelper.GetText("Main_Page_Close_AirPlay")
        End Get
    End Property

    Public Shared ReadOnly Property Main_Page_Keep_AirMirror_Background As String
        Get
            Return LanguageTextHelper.GetText("Main_Page_Keep_AirMirror_Background")
        End Get
    End Property

    Public Shared ReadOnly Property Not_Now As String
        Get
            Return LanguageTextHelper.GetText("Not_Now", "Not now")
        End Get
    End Property

    Public Shared ReadOnly Property hd_warning As String
        Get
            Return LanguageTextHelper.GetText("hd_warning")
        End Get
    End Property

    Public Shared ReadOnly Property kCloseAirMirror As String
        Get
            Return LanguageTextHelper.GetText("kCloseAirMirror")
        End Get
    End Property

    Public Shared ReadOnly Property kClose_AirCast As String
        Get
            Return LanguageTextHelper.GetText("kClose_AirCast")
        End Get
    End Property

    Public Shared ReadOnly Property kClose_AirCast_Msg As String
        Get
            Return LanguageTextHelper.GetText("kClose_AirCast_Msg")
        End Get
    End Property

    Public Shared ReadOnly Property kClose_AirPlay_Msg As String
        Get
            Return LanguageTextHelper.GetText("kClose_AirPlay_Msg")
        End Get
    End Property

    Public Shared ReadOnly Property kHide As String
        Get
            Return LanguageTextHelper.GetText("kHide")
        End Get
    End Property

    Public NotInheritable Class Words

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property btnInvite As String
            Get
                Return LanguageTextHelper.GetText("btnInvite")
            End Get
        End Property

        Public Shared ReadOnly Property hintInputEmail As String
            Get
                Return LanguageTextHelper.GetText("hintInputEmail")
            End Get
        End Property

        Public Shared ReadOnly Property sAdd As String
            Get
                Return LanguageTextHelper.GetText("sAdd")
            End Get
        End Property

        Public Shared ReadOnly Property sInviteFailed As String
            Get
                Return LanguageTextHelper.GetText("sInviteFailed")
            End Get
        End Property

        Public Shared ReadOnly Property titleInviteFriends As String
            Get
                Return LanguageTextHelper.GetText("titleInviteFriends")
            End Get
        End Property

    End Class

End Class

Public NotInheritable Class TranslateResource

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Alert_APP_NM As String
        Get
            Return LanguageTextHelper.GetText("Alert_APP_NM")
        End Get
    End Property

    Public Shared ReadOnly Property Alert_DeviceEx2_dontNotify As String
        Get
            Return LanguageTextHelper.GetText("Alert_DeviceEx2_dontNotify")
        End Get
    End Property

    Public Shared ReadOnly Property Alert_MirroringFix As String
        Get
            Return LanguageTextHelper.GetText("Alert_MirroringFix")
        End Get
    End Property

    Public Shared ReadOnly Property Alert_Ok As String
        Get
            Return LanguageTextHelper.GetText("Alert_Ok")
        End Get
    End Property

    Public Shared ReadOnly Property Alert_ReasonFix As String
        Get
            Return LanguageTextHelper.GetText("Alert_ReasonFix")
        End Get
    End Property

    Public Shared ReadOnly Property Alert_update_version3 As String
        Get
            Return LanguageTextHelper.GetText("Alert_update_version3")
        End Get
    End Property

    Public Shared ReadOnly Property Alert_ver As String
        Get
            Return LanguageTextHelper.GetText("Alert_ver")
        End Get
    End Property

    Public Shared ReadOnly Property Alert_verNot As String
        Get
            Return LanguageTextHelper.GetText("Alert_verNot")
        End Get
    End Property

    Public Shared ReadOnly Property Alert_verNot2 As String
        Get
            Return LanguageTextHelper.GetText("Alert_verNot2")
        End Get
    End Property

    Public Shared ReadOnly Property DeviceBind_BindWithOtherLogin As String
        Get
            Return LanguageTextHelper.GetText("DeviceBind_BindWithOtherLogin", "Delete devices over limit")
        End Get
    End Property

    Public Shared ReadOnly Property DeviceBind_BindWithOtherLogin2 As String
        Get
            Return LanguageTextHelper.GetText("DeviceBind_BindWithOtherLogin2", "Your account has reached its device limit. Unbind a device below to bind this one, or go premium for more devices.")
        End Get
    End Property

    Public Shared ReadOnly Property DeviceBind_BindWithOtherLogin3 As String
        Get
            Return LanguageTextHelper.GetText("DeviceBind_BindWithOtherLogin3", "If you purchased our premium version through the official channels, here you can unbind the device and delete it.")
        End Get
    End Property

    Public Shared ReadOnly Property DeviceBind_BindWithOtherLogin4 As String
        Get
            Return LanguageTextHelper.GetText("DeviceBind_BindWithOtherLogin4", "Go Premium")
        End Get
    End Property

    Public Shared ReadOnly Property DeviceBind_Unbind As String
        Get
            Return LanguageTextHelper.GetText("DeviceBind_Unbind", "Unbind")
        End Get
    End Property

End Class

Public NotInheritable Class ApplicationLang

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Message_AirMoreNewVerion As String
        Get
            Return LanguageTextHelper.GetText("Message_AirMoreNewVerion")
        End Get
    End Property

    Public Shared ReadOnly Property Message_ClickUpdate As String
        Get
            Return LanguageTextHelper.GetText("Message_ClickUpdate")
        End Get
    End Property

    Public Shared ReadOnly Property Message_PlayDownload As String
        Get
            Return LanguageTextHelper.GetText("Message_PlayDownload")
        End Get
    End Property

    Public Shared ReadOnly Property Message_PullAirMoreTo As String
        Get
            Return LanguageTextHelper.GetText("Message_PullAirMoreTo")
        End Get
    End Property

    Public Shared ReadOnly Property Message_PullToGooglePlay As String
        Get
            Return LanguageTextHelper.GetText("Message_PullToGooglePlay")
        End Get
    End Property

    Public Shared ReadOnly Property Message_UpdateAirMore As String
        Get
            Return LanguageTextHelper.GetText("Message_UpdateAirMore")
        End Get
    End Property

    Public Shared ReadOnly Property Message_UpdateSugges As String
        Get
            Return LanguageTextHelper.GetText("Message_UpdateSugges")
        End Get
    End Property

End Class

Public Enum LangKey
    Nearby_TroubleShooting_00
    Nearby_FirewallBlockingNearbyHelp_00
    Nearby_FirewallBlockingNearbyHelp_01
    Copy
    Cancel
End Enum

''' <summary>
''' Texts by key, with the caller's default text and place-holder values.
''' </summary>
Public NotInheritable Class Lang

    Private Sub New()
    End Sub

    Public Shared Function GetLang(ByVal key As LangKey) As String
        Return LanguageTextHelper.GetText(key.ToString())
    End Function

    Public Shared Function GetLang(ByVal key As LangKey, ByVal defaultText As String, ByVal ParamArray args() As Object) As String
        Dim text As String = LanguageTextHelper.GetText(key.ToString(), defaultText)
        If args IsNot Nothing AndAlso args.Length > 0 Then text = String.Format(text, args)
        Return text
    End Function

    Public Shared Function GetText(ByVal key As String) As String
        Return LanguageTextHelper.GetText(key)
    End Function

End Class

''' <summary>
''' The language the program's texts are read in.
''' </summary>
Public NotInheritable Class LanguageExport

    Private Sub New()
    End Sub

    Public Shared Function GetCurrentLanguage() As quameVik.CoreFoundation.LanguageInterface
        Return quameVik.CoreFoundation.LanguageInterface.Instance()
    End Function

End Class

''' <summary>
''' Texts of the device and permission views; setting CurrentLanguage loads that language.
''' </summary>
Public NotInheritable Class ResourceClass

    Private Shared ReadOnly mInstance As New ResourceClass()
    Private mCurrentLanguage As String = ""

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Instance As ResourceClass
        Get
            Return mInstance
        End Get
    End Property

    Public Property CurrentLanguage As String
        Get
            Return mCurrentLanguage
        End Get
        Set(value As String)
            mCurrentLanguage = If(value, "")
            If mCurrentLanguage.Length = 0 Then Return
            Dim lang As quameVik.CoreFoundation.LanguageInterface = quameVik.CoreFoundation.LanguageInterface.Instance()
            If lang IsNot Nothing Then lang.LoadLang(mCurrentLanguage)
        End Set
    End Property

    Public ReadOnly Property DeviceOffline As String
        Get
            Return LanguageTextHelper.GetText("DeviceOffline")
        End Get
    End Property

    Public ReadOnly Property SelectDeviceToManage As String
        Get
            Return LanguageTextHelper.GetText("SelectDeviceToManage")
        End Get
    End Property

    Public ReadOnly Property ClickFileAllowPhone As String
        Get
            Return LanguageTextHelper.GetText("ClickFileAllowPhone")
        End Get
    End Property

    Public ReadOnly Property HowEnableFileAccess As String
        Get
            Return LanguageTextHelper.GetText("HowEnableFileAccess")
        End Get
    End Property

    Public ReadOnly Property Retry As String
        Get
            Return LanguageTextHelper.GetText("Retry")
        End Get
    End Property

    Public ReadOnly Property HowStorageLink As String
        Get
            Return LanguageTextHelper.GetText("HowStorageLink")
        End Get
    End Property

End Class

Public Enum PLangKey
    Msg_ConnectionLost
    Hint_ReplaceWith
    Hint_LookUP
End Enum

Public NotInheritable Class LangManager

    Private Sub New()
    End Sub

    Public Shared Function GetLangByKey(ByVal key As PLangKey) As String
        Return LanguageTextHelper.GetText(key.ToString())
    End Function

End Class

''' <summary>
''' Texts looked up by their own wording within a form; a wording the file lacks stays as it is.
''' </summary>
Public NotInheritable Class LangMager

    Private Sub New()
    End Sub

    Public Shared Function GetValue(ByVal text As String, ByVal formName As String) As String
        Return LanguageTextHelper.GetText(formName & "." & text, LanguageTextHelper.GetText(text))
    End Function

End Class

Public NotInheritable Class StringResources

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property ScreenshotBypassProtectMsg As String
        Get
            Return LanguageTextHelper.GetText("ScreenshotBypassProtectMsg")
        End Get
    End Property

    Public Shared ReadOnly Property PhotoRecitationLimit As String
        Get
            Return LanguageTextHelper.GetText("PhotoRecitationLimit")
        End Get
    End Property

End Class

Public NotInheritable Class RS

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property S_TOOLTIP_FILE_DELETE_RECORD As String
        Get
            Return LanguageTextHelper.GetText("S_TOOLTIP_FILE_DELETE_RECORD")
        End Get
    End Property

    Public Shared ReadOnly Property S_TOOLTIP_STOP_FILE_TRANSFER As String
        Get
            Return LanguageTextHelper.GetText("S_TOOLTIP_STOP_FILE_TRANSFER")
        End Get
    End Property

    Public Shared ReadOnly Property S_ALERT_FILE_SOURCE_NOT_FOUND As String
        Get
            Return LanguageTextHelper.GetText("S_ALERT_FILE_SOURCE_NOT_FOUND")
        End Get
    End Property

End Class
