Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property btn_4_setting() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_setting", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_web() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_web", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_airmirror_disable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("msgcenter_airmirror_disable", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_call_disable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("msgcenter_call_disable", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_notification_disable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("msgcenter_notification_disable", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_sms_disable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("msgcenter_sms_disable", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_transfer_disable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("msgcenter_transfer_disable", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_user_disable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("msgcenter_user_disable", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_no_account_transfer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_no_account_transfer", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_login_account() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_login_account", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_login_password() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_login_password", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_no_account_transfer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_no_account_transfer", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_usb() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_usb", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_diamond() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_diamond", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_hd_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_hd_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_hd_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_hd_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_hd_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_hd_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_hd_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_hd_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_ld_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_ld_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_ld_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_ld_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_ld_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_ld_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_ld_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_ld_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_sd_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_sd_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_sd_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_sd_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_sd_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_sd_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_sd_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_sd_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_lock_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_lock_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_lock_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_lock_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_lock_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_lock_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_lock_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_lock_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_top_down_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_top_down_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_top_down_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_top_down_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_top_down_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_top_down_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_top_down_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_top_down_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_volumn_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_volumn_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_volumn_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_volumn_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_volumn_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_volumn_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_volumn_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_volumn_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_bottom_up_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_bottom_up_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_bottom_up_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_bottom_up_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_bottom_up_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_bottom_up_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_bottom_up_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_bottom_up_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_more_right() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_more_right", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_edit_delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_edit_delete", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property rdb_quality_check() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("rdb_quality_check", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property rdb_quality_uncheck() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("rdb_quality_uncheck", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_edit", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_add_device_vip() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_add_device_vip", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_contact_remote_permission() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_contact_remote_permission", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_sms_remote_permission() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_sms_remote_permission", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_file_remote_permission() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_file_remote_permission", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_airmirror_remote_permission() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_airmirror_remote_permission", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_camera_remote_permission() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_camera_remote_permission", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_vds_remote_permission() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_vds_remote_permission", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property open_noty_guidance_me_step1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open_noty_guidance_me_step1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property open_noty_guidance_me_step2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open_noty_guidance_me_step2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property open_noty_guidance_me_step3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open_noty_guidance_me_step3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property bg_add_voice() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg_add_voice", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property bg_color_setting() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg_color_setting", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property bg_mirror_select_title() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg_mirror_select_title", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property bg_remote_support_connected() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg_remote_support_connected", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property bg_remote_support_screen_recording() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg_remote_support_screen_recording", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property bg_remote_support_screen_recording_rectangle() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg_remote_support_screen_recording_rectangle", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property bg_sos() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg_sos", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_device_info_right() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_1_device_info_right", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_cancel_annotation() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_3_cancel_annotation", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_close_device_info() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_3_close_device_info", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_finish_annotation() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_3_finish_annotation", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_max_white() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_3_max_white", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_clipboard_receive() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_clipboard_receive", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_clipboard_send() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_clipboard_send", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_exit_voip() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_exit_voip", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_files() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_files", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_fontsize_more() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_fontsize_more", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_photo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_photo", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_show_device_info() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_show_device_info", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_sos_cancel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_sos_cancel", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_sos_done() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_sos_done", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_sos_save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_sos_save", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_sos_voice() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_sos_voice", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_sos_voice_cancel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_sos_voice_cancel", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_sos_voice_done() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_sos_voice_done", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_undo_annotation() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_undo_annotation", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_voice_cancel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_voice_cancel", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_voice_send() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_voice_send", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_voip() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_voip", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_arrow_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_arrow_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_arrow_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_arrow_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_arrow_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_arrow_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_circle_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_circle_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_circle_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_circle_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_circle_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_circle_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_clipboard_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_clipboard_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_clipboard_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_clipboard_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_clipboard_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_clipboard_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_clipboard_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_clipboard_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_clipboard_sync_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_clipboard_sync_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_clipboard_sync_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_clipboard_sync_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_clipboard_sync_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_clipboard_sync_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_clipboard_sync_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_clipboard_sync_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_fit_screen_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_fit_screen_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_fit_screen_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_fit_screen_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_fit_screen_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_fit_screen_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_fit_screen_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_fit_screen_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_gesture_checked_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_gesture_checked_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_gesture_checked_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_gesture_checked_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_gesture_checked_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_gesture_checked_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_gesture_checked_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_gesture_checked_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_origin_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_origin_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_origin_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_origin_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_origin_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_origin_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_origin_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_origin_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_pen_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_pen_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_pen_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_pen_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_pen_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_pen_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_rect_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_rect_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_rect_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_rect_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_rect_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_rect_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_restart_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_restart_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_restart_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_restart_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_restart_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_restart_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_restart_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_restart_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_black_checked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_black_checked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_black_unchecked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_black_unchecked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_blue_checked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_blue_checked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_blue_unchecked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_blue_unchecked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_custom_checked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_custom_checked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_custom_unchecked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_custom_unchecked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_cyan_checked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_cyan_checked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_cyan_unchecked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_cyan_unchecked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_gray_checked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_gray_checked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_gray_unchecked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_gray_unchecked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_green_checked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_green_checked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_green_unchecked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_green_unchecked", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_sos_pen_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_sos_pen_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
