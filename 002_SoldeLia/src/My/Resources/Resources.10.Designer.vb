Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property loading_dot_3() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_cancel_recurr() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_pause_screenshot() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_pause_screenshot_full() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_screen_break() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_screen_break_full() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property bg_tip() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_logout() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_tray() As System.Drawing.Icon
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_premium_mini() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_upgrade() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_android_back() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_android_change() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_android_home() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_back() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_control() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_control_center() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_home() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_notification() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_task_list() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_control_enabled() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_max_gray() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_min_gray() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_top_most() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_top_most_enabled() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_android_back() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_android_home() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_android_task_list() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_back() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_control() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_control_enable() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_home() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_notification() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_task_list() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_controlcenter() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_2_control_guide() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property gif_android_addon_auth() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property gif_android_addon_install() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property gif_bluetooth() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property gif_lock() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property gif_touch() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property bg_bar() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property bg_bar_play() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_checked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_radio_checked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_radio_unchecked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_setting_back() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_setting_control_center() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_setting_control_checked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_setting_control_unchecked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_setting_home() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_setting_notification() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_setting_release_cursor() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_setting_task_list() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_unchecked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_bar_dot() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_usb_bluetooth() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property bg_ballon() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_question() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property bg_balloon_fullscreen() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_question_fullscreen() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_2_delete() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_2_ok() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_airplay() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_airplay_uncheked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_on() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_off() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_airplay_guide() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_off() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_on() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_tip() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_fullscreen() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property bg_airplay_tip() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_trial() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_addon_guide() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_decline() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_decline() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_slideup() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_slideup() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_ipad_accessibility() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_ipad_animations() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_ipad_control() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_alert() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property bg_green() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_shortcutkey() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_shortcut_key() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_cast_usb() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_tip_gray() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_airplay_checked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_airplay_unchecked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_streaming_checked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_streaming_unchecked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_usb_checked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_usb_unchecked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property gif_airplay_guide() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property pic_cast_type_seperate() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_shortcut_key() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_guide_bluetooth() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_setting_bluetooth_checked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_setting_bluetooth_unchecked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_setting_ble() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_bluetooth_pc() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property bg_tip_rect() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property gif_bluetooth_cast() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property pic_ios_trust() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property pic_usbconnection() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_usb_checked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_usb_unchecked() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_android() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_ipad() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_iphone() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_2_android() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_2_ios() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_2_more_usb_devices() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property pic_cast_usb_guide_1() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property pic_cast_usb_guide_2() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property pic_cast_usb_guide_3() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property icon_usb_status() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fullscreen_screenoff() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_screenoff() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_2_usb_device_bg() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_next() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_prev() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property cast_diamond() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_close() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property link_vip() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_greencircular() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property cast_diamondex() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_keyboard() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_keyboard() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_keyboard_hover() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_keyboard_fullscreen() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property bg_pctool_black() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_sos_history() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property bg_sos_history() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_edit_remarks() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
    End Module
End Namespace
