Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Partial Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        Private resourceDict As Dictionary(Of String, Object) = New Dictionary(Of String, Object)()
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
            End Get
            Set
            End Set
        End Property
        
        Friend ReadOnly Property btn_definition_normal_2() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property avator_default_top_36() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_tab_close_down() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_more_gray_2() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_cam_1() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_nearby_mobile() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_close_no_boundary() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property login_left_bg() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property vnc_device() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property no_device_calllog() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_contact_filter() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property login_line() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_knockout_logo() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property ic_emoji_group_nature() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property notify_backlist() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property cpm() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_sms_uncheck() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property app_cell_fail() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_update() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_faces_1() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_no_device() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_more() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property avator_default_top_30() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property phone_add_beta() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_sendbyemail() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_feedback_warning() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_airmirror_guide_in_filetransfer() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property bg_contact_filter() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_settings() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_addfolder() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_screenshot() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_more_2() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property device_select_button_left() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_airmirror_debugmode_guide_9() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property share_facebook() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_airmirror_debugmode_guide_6() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_avatar_80() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property dgv_4_download_start() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property bg_notification() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_definition_high_3() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_notification_check() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property update_add_device_message() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_call_uncheck() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Introduce_4() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property call_no_content() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_google() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_select_ime_mirror_2() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_device_un_checked() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_save_4() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_device_disconnected() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property dgv_4_stop() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property dgv_playing() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_ime_switch() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property gif_ime_usb_connecting() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property no_device_android() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property google_big_1() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property bg_tab_normal() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property cloud_behind() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_2_setting() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property dgv_3_close() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property vnc_plug_download() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property download_apk_china_down_bg() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_delete_4() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_add_friend_gary() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_definition_normal_1() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_floating_mute() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_send_phone_clipboard() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_system_notification() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_lock() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_user_uncheck() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_refresh_device() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_definition_high_2() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property floating_check_sms() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property logo() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property step3() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property bg_airime_phone() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property line() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property app_progress_background() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property device_select_connected() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property sms_no_search() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property open_noty_guidance_v4_step2() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_badge() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_nearby_pc() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property bg_airime_hint() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property bg_airime_botton() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_friend_avatar_mask_notselected() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_airime_refresh() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property ic_emoji_group_foodanddrink() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tel_win_icon() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_adddevicetofriend_selected() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property vnc2() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property download_apk_3() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_floating_open_file() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_rotate_3() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property avator_default_top_40() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_full_1() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property pnl_bg_info() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property vnc_yes_update() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Login_bg() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property shadow() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_nomessage() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_store_unchecked() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property ic_airime_line_right() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_floating_cancel_selected() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property main_free() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property open_noty_guidance_step3() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_notify() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_cloud_upload() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property dgv_4_delete() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_hover() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_minimize_white() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_addfriend() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_airime_switch() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_debug_guide_next() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_file_folder() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_auth_lock() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property contact_delete_hover() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property upload_progress_backgroud() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_cancel() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property login_btn_refresh1() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_notify_1() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property ic_airime_no_connected() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_nearby_1() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property icon_no_notify_floating() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property vnc_select_device_selected() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property notify_system() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property VNC_win_duank() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_keyboard_open_3() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property btn_export_4() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property dgv_filenoexist() As System.Drawing.Bitmap
            Get
            End Get
        End Property
    End Module
End Namespace
