Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Module Resources

        Friend ReadOnly Property btn_normal_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_normal_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_task_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_task_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_sns_mouseup() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_sns_mouseup", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_airmirror_out() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_3_airmirror_out", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property drop_down_device_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("drop_down_device_bg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property call_dialout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("call_dialout", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_attachment_fail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_attachment_fail", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_Install_driver_Progress_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_Install_driver_Progress_bg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_ime_usb_link() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_ime_usb_link", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_friend_not_verify() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_friend_not_verify", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_select_ime_mirror_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_select_ime_mirror_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_setting_ime() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_setting_ime", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_4_download_pause() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dgv_4_download_pause", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VNC_win_root() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VNC_win_root", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_msgcenter_avatar_mask() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_msgcenter_avatar_mask", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property notify_disturb_open() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("notify_disturb_open", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_pause_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_pause_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_craked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dgv_craked", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_emoji_objects_h() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_emoji_objects_h", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property filetransfer_icon_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("filetransfer_icon_blue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_uncraked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dgv_uncraked", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_airmirror_debugmode_guide_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_airmirror_debugmode_guide_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_more_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_more_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_airime_loading() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_airime_loading", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_apk_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download_apk_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property phone_download_android() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("phone_download_android", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_rotate_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_rotate_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vnc_select_device_no_selected_no_top() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vnc_select_device_no_selected_no_top", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property no_device_contact() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("no_device_contact", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_no_image() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_no_image", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_3_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_add_friend_notselected() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_add_friend_notselected", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_pc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download_pc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_3_blue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_no_friend_left() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_no_friend_left", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open_noty_guidance_v4_step1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("open_noty_guidance_v4_step1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_1_connect_failure_guide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_1_connect_failure_guide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property transparency_80() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("transparency_80", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_msgcenter_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frm_msgcenter_bg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_icon_gray() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("app_icon_gray", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property share_twitter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("share_twitter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property msgcenter_store_checked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("msgcenter_store_checked", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pnl_bg_navigation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pnl_bg_navigation", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_3_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dgv_3_delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property closeMore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("closeMore", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property msgcenter_setting_uncheck() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("msgcenter_setting_uncheck", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_airmirror_debugmode_guide_7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_airmirror_debugmode_guide_7", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update_device_no() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("update_device_no", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property device_select_button_right() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("device_select_button_right", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property device_select_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("device_select_bg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_icon_default() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("app_icon_default", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_floating_is_friend_selected() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_3_floating_is_friend_selected", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_send_sms() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_send_sms", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property setting_tabselected() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_tabselected", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property main_vip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("main_vip", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property floating_un_check_sms() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("floating_un_check_sms", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bg_emoji() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bg_emoji", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_l() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_l", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_usb_brief_guide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_usb_brief_guide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update_device_left() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("update_device_left", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_screenshot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_3_screenshot", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_model_title_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_model_title_bg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_4_edit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dgv_4_edit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_Install_driver_fake_progress() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_Install_driver_fake_progress", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bg_device_selection_button() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bg_device_selection_button", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_connecting2() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_connecting2", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property btn_tab_close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_tab_close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_google_plus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_google_plus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property device_black() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("device_black", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property circle_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("circle_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_aircloud_download() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_aircloud_download", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_btn_2_myfavorite() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_btn_2_myfavorite", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_openfolder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_3_openfolder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_nearby_pc_in_list() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_nearby_pc_in_list", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_shortmessagechat_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_shortmessagechat_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update_device_airdroid_update() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("update_device_airdroid_update", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Introduce_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Introduce_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_sendbyemail_guide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_sendbyemail_guide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_emoji_food() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_emoji_food", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_back_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_back_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update_device_step_back() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("update_device_step_back", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property upload_progress_bg_floating() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("upload_progress_bg_floating", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_usercenter_default_avatar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_usercenter_default_avatar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_file_music() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_file_music", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_ime_debugmode() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_ime_debugmode", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_msgcenter_airdroid_update() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_msgcenter_airdroid_update", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_refresh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_msgcenter_airdroid_update() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_msgcenter_airdroid_update", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_connect_helper_step4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("welcome_connect_helper_step4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_airmirror_debugmode_guide_8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_airmirror_debugmode_guide_8", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_contact() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_contact", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_search_static_gray() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_search_static_gray", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property step_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("step_bg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_airmirror_debugmode_guide_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_airmirror_debugmode_guide_5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_remote_connect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_remote_connect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_uncrakedwepay() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dgv_uncrakedwepay", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_close_gray() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_3_close_gray", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property login_behind_background() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("login_behind_background", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property no_select_icon_top_white_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("no_select_icon_top_white_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property loadings_gif() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("loadings_gif", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_emoji_travel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_emoji_travel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_friend_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_friend_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_apk_china_below() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download_apk_china_below", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_video_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_video_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_white() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_3_white", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_green_loading() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_green_loading", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property select_icon_top_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("select_icon_top_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_setting_un_checked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_setting_un_checked", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_waiting() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dgv_waiting", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_emoji_celebration_h() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_emoji_celebration_h", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_usb_connect_device_computer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_usb_connect_device_computer", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_send_large_file_guide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_send_large_file_guide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bg_white_bottom_line() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bg_white_bottom_line", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_nonotify() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_nonotify", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_emoji_group_travelandplaces() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_emoji_group_travelandplaces", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update_device_right() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("update_device_right", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property upload_progress_value() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("upload_progress_value", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property row_no_select_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("row_no_select_delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property device_select_no_connected_dot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("device_select_no_connected_dot", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_frm_addfriend() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_frm_addfriend", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_1_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_1_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property avator_default_90() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("avator_default_90", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bg_floating_mini() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bg_floating_mini", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_normal_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_normal_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_sns_mousedown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_sns_mousedown", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_back_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_back_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_home_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_home_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bg_neibour_info() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bg_neibour_info", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bg_select_ime_mirror() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bg_select_ime_mirror", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_play_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_play_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_musicsearch_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tvw_musicsearch_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_close_round() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_3_close_round", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tool_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_remove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_remove", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_1_twitter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_1_twitter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
