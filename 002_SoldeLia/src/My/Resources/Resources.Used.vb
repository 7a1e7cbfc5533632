' The resource names the program's code reads that no other piece of this module defines, and the
' resource classes it names beside Resources; every entry is a blank placeholder in Resources.resx.
Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property [air_icon]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("air_icon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property [alert]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("alert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Android_BackButton_BG_Normal]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Android_BackButton_BG_Normal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Android_NextButton_BG_Normal]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Android_NextButton_BG_Normal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [App_ICO]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("App_ICO", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property [bb]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [bgUSBInstall]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bgUSBInstall", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [blackscreen]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("blackscreen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [blueprogress]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("blueprogress", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Btn_close_hover]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btn_close_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Btn_close_normal]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btn_close_normal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Btn_close_Pressed]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btn_close_Pressed", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Btn_Create]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btn_Create", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Btn_History]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btn_History", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Btn_Normal]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btn_Normal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Btn_Pressed]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btn_Pressed", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Btn_Return]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btn_Return", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [btnReset]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnReset", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [ButtonOFF]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ButtonOFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [ButtonOK]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ButtonOK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [buttonQH]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("buttonQH", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [CheckboxSelected]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckboxSelected", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [CheckboxUnSelected]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckboxUnSelected", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [extsd1]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("extsd1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [extsd2]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("extsd2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Facebook]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Facebook", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [fe]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Form_thirdpartylogin]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Form_thirdpartylogin", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [giff_connecting]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("giff_connecting", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [google]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("google", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [goolge_plus]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("goolge_plus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [greyprogress]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("greyprogress", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [how_auth_connect_failed_guide]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("how_auth_connect_failed_guide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [ic_connect_pc]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_connect_pc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [ic_connect_phone]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_connect_phone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [ico_hook_accept]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_hook_accept", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [ico_SNS]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_SNS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [iconerror22]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iconerror22", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [iconxianquan22]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iconxianquan22", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [img_dsts_splash_ok]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_dsts_splash_ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [img_dsts_splash_worn]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_dsts_splash_worn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [ITunesAppIcon_svg]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ITunesAppIcon_svg", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property [Keep_Free_Btn]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Keep_Free_Btn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [laptop_smartphone]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("laptop_smartphone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [LeadBoard]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LeadBoard", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [LoadingDots]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LoadingDots", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [MainMenu_alert]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MainMenu_alert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [MainMenu_Login]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MainMenu_Login", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Menu_Save_PC]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Menu_Save_PC", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Menu_SaveAs]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Menu_SaveAs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [menushow]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menushow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [no_message]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("no_message", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [nodevice128]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nodevice128", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [NoFriendIcon]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NoFriendIcon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [not_support]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("not_support", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [open_screen_edu_failed_guide]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("open_screen_edu_failed_guide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [PopuWindow_White]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PopuWindow_White", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [prameter_set_guide]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("prameter_set_guide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [radio_normal]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("radio_normal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [radio_selected]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("radio_selected", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [RemoteSupportFailOutline]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RemoteSupportFailOutline", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [RenleLix]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RenleLix", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property [scanner]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scanner", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [searchclosehover]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("searchclosehover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowDeviceInfo() As String
            Get
                Return ResourceManager.GetString("ShowDeviceInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property [switchImageQuality]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("switchImageQuality", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Toolbar_Seperator]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Toolbar_Seperator", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Twitter]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Twitter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Upgrade_Btn_Close_Nomral_UnActive]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Upgrade_Btn_Close_Nomral_UnActive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Upgrade_Btn_Close_Normal]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Upgrade_Btn_Close_Normal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Upgrade_Btn_Upgrade_EN]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Upgrade_Btn_Upgrade_EN", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Upgrade_Btn_Upgrade_EN_UnActive]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Upgrade_Btn_Upgrade_EN_UnActive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Upgrade_Loading]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Upgrade_Loading", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [usbdebug]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("usbdebug", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [verifyemail]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("verifyemail", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [welcome_state_connected]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("welcome_state_connected", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [welcome_state_disconnected]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("welcome_state_disconnected", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [welcome_state_failed]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("welcome_state_failed", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Win7_Win8_CloseButton_BG_Normal]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Win7_Win8_CloseButton_BG_Normal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Windows_Close]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [xact_loader]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("xact_loader", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [云层移动]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("云层移动", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [动画窗口_中间]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("动画窗口_中间", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [动画窗口_右]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("动画窗口_右", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [动画窗口_左]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("动画窗口_左", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [密码_关闭眼]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("密码_关闭眼", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [密码_打开眼]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("密码_打开眼", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Module

    Friend NotInheritable Class ActionMenu

        Friend Shared ReadOnly Property [BackUp]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.BackUp", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [CameraQualityGrey]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.CameraQualityGrey", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [CameraQualityGreyLow]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.CameraQualityGreyLow", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [Full]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.Full", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [HomeDown]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.HomeDown", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [Lock]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.Lock", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [Menu]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.Menu", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [Quality]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.Quality", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [Rotate]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.Rotate", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [Screenshot]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.Screenshot", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [Video]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.Video", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [Volumn]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.Volumn", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [ZoomIn]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.ZoomIn", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [ZoomOut]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ActionMenu.ZoomOut", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Class

    Friend NotInheritable Class Form

        Friend Shared ReadOnly Property [Close]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("Form.Close", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [MIni]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("Form.MIni", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Class

    Friend NotInheritable Class ImageResource1

        Friend Shared ReadOnly Property [bg_NoDisturb_top]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.bg_NoDisturb_top", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_update_china]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.bg_update_china", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_update_googleplay]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.bg_update_googleplay", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_update_pc]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.bg_update_pc", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [btn_NoDisturb_Cancel_normal]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.btn_NoDisturb_Cancel_normal", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [btn_NoDisturb_Close]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.btn_NoDisturb_Close", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [btn_NoDisturb_Close_light]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.btn_NoDisturb_Close_light", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [btn_NoDisturb_Min]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.btn_NoDisturb_Min", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [btn_NoDisturb_Min_light]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.btn_NoDisturb_Min_light", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [btn_NoDisturb_OK_normal]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.btn_NoDisturb_OK_normal", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [close_popup_update_page]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.close_popup_update_page", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [googleplay]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.googleplay", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [googleplay_hover]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImageResource1.googleplay_hover", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Class

    Friend NotInheritable Class ImgRes

        Friend Shared ReadOnly Property [icon_warn]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ImgRes.icon_warn", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Class

    Friend NotInheritable Class Lang

        Friend Shared ReadOnly Property [lang_close]() As String
            Get
                Return Resources.ResourceManager.GetString("Lang.lang_close", Resources.Culture)
            End Get
        End Property

        Friend Shared ReadOnly Property [lang_minimize]() As String
            Get
                Return Resources.ResourceManager.GetString("Lang.lang_minimize", Resources.Culture)
            End Get
        End Property

    End Class

    Friend NotInheritable Class RenleLixResource

        Friend Shared ReadOnly Property [form_bg]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("RenleLixResource.form_bg", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [garrovik]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("RenleLixResource.garrovik", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [RenleLix]() As System.Drawing.Icon
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("RenleLixResource.RenleLix", Resources.Culture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

    End Class

    Friend NotInheritable Class Resource

        Friend Shared ReadOnly Property [btn_close_dontNotify_Normal]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("Resource.btn_close_dontNotify_Normal", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [btn_GooglePlay_Normal]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("Resource.btn_GooglePlay_Normal", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [failure]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("Resource.failure", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [loading]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("Resource.loading", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Class

    Friend NotInheritable Class ResourceSharp230

        Friend Shared ReadOnly Property [Menu_BottomArrow]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp230.Menu_BottomArrow", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Class

    Friend NotInheritable Class ResourceSharp240

        Friend Shared ReadOnly Property [bg_online_padding_watchdog_dark_43x96_dark]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_online_padding_watchdog_dark_43x96_dark", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_outofmemory_online_a8x1_dark]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_outofmemory_online_a8x1_dark", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_outofmemory_online_dark_a8x1_dark]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_outofmemory_online_dark_a8x1_dark", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_rows_device_choice_divide_43x1_dark]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_rows_device_choice_divide_43x1_dark", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_rows_mirror_choice_20x13]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_rows_mirror_choice_20x13", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_rows_mirror_choice_divide_45x1]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_rows_mirror_choice_divide_45x1", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_selected_blue_a8x1]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_selected_blue_a8x1", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_selected_green_a8x1]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_selected_green_a8x1", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_selected_mauve_5x1]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_selected_mauve_5x1", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_selected_offline_a8x1_dark]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_selected_offline_a8x1_dark", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_selected_online_a8x1_dark]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_selected_online_a8x1_dark", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_selected_orange_a8x1]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_selected_orange_a8x1", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [bg_selected_purple]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.bg_selected_purple", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [ic_device_select__remove_a26x26_base_white]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.ic_device_select__remove_a26x26_base_white", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [ic_device_select_arrow_down_base_white_30x30_down]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.ic_device_select_arrow_down_base_white_30x30_down", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [ic_device_select_phone_amlogic_30x30_base_white]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.ic_device_select_phone_amlogic_30x30_base_white", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [ic_history_offline_14x14_white_bg_dark]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.ic_history_offline_14x14_white_bg_dark", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [ic_history_online_14x14_white_bg_dark]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.ic_history_online_14x14_white_bg_dark", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [ic_mirror_selection_mirror]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.ic_mirror_selection_mirror", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [img_phonedataauth_300x300]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.img_phonedataauth_300x300", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property [remove_menu_a13x13_base_dark]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("ResourceSharp240.remove_menu_a13x13_base_dark", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Class

    Namespace Themes

        Friend NotInheritable Class default_scale_100

            Friend Shared ReadOnly Property [bg_home]() As System.Drawing.Bitmap
                Get
                    Dim obj As Object = Resources.ResourceManager.GetObject("Themes.default_scale_100.bg_home", Resources.Culture)
                    Return CType(obj,System.Drawing.Bitmap)
                End Get
            End Property

            Friend Shared ReadOnly Property [btn_normal_disable]() As System.Drawing.Bitmap
                Get
                    Dim obj As Object = Resources.ResourceManager.GetObject("Themes.default_scale_100.btn_normal_disable", Resources.Culture)
                    Return CType(obj,System.Drawing.Bitmap)
                End Get
            End Property

            Friend Shared ReadOnly Property [btn_normal_normal]() As System.Drawing.Bitmap
                Get
                    Dim obj As Object = Resources.ResourceManager.GetObject("Themes.default_scale_100.btn_normal_normal", Resources.Culture)
                    Return CType(obj,System.Drawing.Bitmap)
                End Get
            End Property

            Friend Shared ReadOnly Property [btn_primary_normal]() As System.Drawing.Bitmap
                Get
                    Dim obj As Object = Resources.ResourceManager.GetObject("Themes.default_scale_100.btn_primary_normal", Resources.Culture)
                    Return CType(obj,System.Drawing.Bitmap)
                End Get
            End Property

            Friend Shared ReadOnly Property [flow_gif]() As System.Drawing.Bitmap
                Get
                    Dim obj As Object = Resources.ResourceManager.GetObject("Themes.default_scale_100.flow_gif", Resources.Culture)
                    Return CType(obj,System.Drawing.Bitmap)
                End Get
            End Property

            Friend Shared ReadOnly Property [input_normal]() As System.Drawing.Bitmap
                Get
                    Dim obj As Object = Resources.ResourceManager.GetObject("Themes.default_scale_100.input_normal", Resources.Culture)
                    Return CType(obj,System.Drawing.Bitmap)
                End Get
            End Property

        End Class

    End Namespace

    Friend NotInheritable Class UIResources

        Friend Shared ReadOnly Property [FLBG_bg]() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Resources.ResourceManager.GetObject("UIResources.FLBG_bg", Resources.Culture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Class

    Friend NotInheritable Class lgstring

        Friend Shared ReadOnly Property [nicknameinvalid]() As String
            Get
                Return Resources.ResourceManager.GetString("lgstring.nicknameinvalid", Resources.Culture)
            End Get
        End Property

    End Class

End Namespace
