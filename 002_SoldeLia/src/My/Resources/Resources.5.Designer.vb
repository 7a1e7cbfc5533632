Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property file_alter_nickname() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_alter_nickname", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_auth_trustme() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_auth_trustme", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_airmirror_debugmode_guide_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_airmirror_debugmode_guide_4", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_question() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_question", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property google_big_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("google_big_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_attachment_add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_attachment_add", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property dgv_3_sms() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dgv_3_sms", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_file_common() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_file_common", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_home_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_home_2", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_1_facebook() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_1_facebook", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_ringtone() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_ringtone", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_emoji_activity_h() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_emoji_activity_h", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_airmirror_debugmode_guide_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_airmirror_debugmode_guide_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property dgv_info() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dgv_info", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property update_device_more_phone() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("update_device_more_phone", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property floating_bg_Sidebar() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("floating_bg_Sidebar", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_definition_normal_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_definition_normal_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_ok() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_ok", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_facebook() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_facebook", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property avator_default_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("avator_default_24", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_delete_friend_listview() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_delete_friend_listview", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_3_off_floating() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_3_off_floating", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property vnc_loading() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("vnc_loading", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_setting_check() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("msgcenter_setting_check", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_home_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_home_3", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_normal_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_normal_1", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property bg_notify() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg_notify", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_fileempty() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_fileempty", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_file_floating_transfer_guide() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_file_floating_transfer_guide", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property no_device_sms() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("no_device_sms", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_msgcenter_halo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_msgcenter_halo", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property avator_default_50() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("avator_default_50", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_alter_nickname_textbox_fouce() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_alter_nickname_textbox_fouce", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property user_avator_default() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("user_avator_default", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property excalmatory() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("excalmatory", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property msgcenter_sms_check() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("msgcenter_sms_check", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_green() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_green", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cloud_front() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cloud_front", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_icon_mobile() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dgv_icon_mobile", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property login_btn_refresh2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("login_btn_refresh2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property phone_beta_update_bg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("phone_beta_update_bg", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gif_scan() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gif_scan", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_how_authorization() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ic_how_authorization", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property openeye() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("openeye", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sms_auth() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sms_auth", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_error() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_error", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update_device_yes() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("update_device_yes", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_close_notification() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_close_notification", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gif_scan_large() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gif_scan_large", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property transparency_40() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("transparency_40", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vnc_phone_update_V4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("vnc_phone_update_V4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property share_google() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("share_google", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_airime_connected() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ic_airime_connected", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_msgcenter_mask_unchecked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_msgcenter_mask_unchecked", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_emoji_people_h() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_emoji_people_h", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_quit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_quit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_definition_high_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_definition_high_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_bg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_bg", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bg_push_reconnect_title() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg_push_reconnect_title", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open_noty_guidance_step1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open_noty_guidance_step1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_gray() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_gray", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_change_keyboard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ic_change_keyboard", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property notify_circle_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("notify_circle_icon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_install_drive_failure() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ic_install_drive_failure", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_rotate_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_rotate_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_nearby() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_nearby", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property no_device_notify() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("no_device_notify", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vnc_contextmenustrip_select_row() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("vnc_contextmenustrip_select_row", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_max_gray() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_max_gray", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_nearby_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_nearby_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property voice_win_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("voice_win_icon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frm_bg", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_select_friend() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_select_friend", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_device_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_device_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_row_progress_offline() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ic_row_progress_offline", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property device_select_connected_dot() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("device_select_connected_dot", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property floating_check_quan() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("floating_check_quan", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_question_50() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_question_50", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_right() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_right", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_select_ime_mirror_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_select_ime_mirror_3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mask_floating_avatar() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mask_floating_avatar", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property notify_nocontent_nodisturb() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("notify_nocontent_nodisturb", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_r() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_r", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vnc_plug_update() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("vnc_plug_update", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_goto() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_3_goto", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_blue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_4_blue", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_addfolder_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_addfolder_4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_close1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_close1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_file_arrow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_file_arrow", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_file_copy() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_file_copy", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_viewlargeicon_checked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_viewlargeicon_checked", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_viewlargeicon_unchecked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_viewlargeicon_unchecked", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_viewlist_checked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_viewlist_checked", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_viewlist_unchecked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_viewlist_unchecked", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property


        Friend ReadOnly Property file_bg_applistbottom() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_bg_applistbottom", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_btn_4_back() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_btn_4_back", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_btn_myfavorite() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_btn_myfavorite", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_cydia_large() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_cydia_large", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_cydia_small() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_cydia_small", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property




        Friend ReadOnly Property file_excel_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_excel_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property


        Friend ReadOnly Property file_filesearch_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_filesearch_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_filesearch_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_filesearch_30", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property










        Friend ReadOnly Property file_folder_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_folder_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property



        Friend ReadOnly Property file_icon_ipad() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_icon_ipad", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property


        Friend ReadOnly Property file_icon_searchnext() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_icon_searchnext", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_icon_searchprevious() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_icon_searchprevious", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_installous_small() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_installous_small", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property





        Friend ReadOnly Property file_pdf_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_pdf_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property







        Friend ReadOnly Property file_ppt_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_ppt_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
