Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property pic_brokennet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pic_brokennet", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pic_compurter_link() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pic_compurter_link", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pic_compurter_link_dis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pic_compurter_link_dis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pic_computer_illustration() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pic_computer_illustration", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pic_share_screen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pic_share_screen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pic_qrcode_bg_grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pic_qrcode_bg_grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_share_computer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_share_computer", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_audio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_audio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_continue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_continue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_microphone_close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_microphone_close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_microphone_open() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_microphone_open", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_pause() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_pause", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_sound_close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_sound_close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_sound_open() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_sound_open", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_switchscreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_switchscreen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_screen_sharing() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_screen_sharing", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_screen_sharing_stop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_screen_sharing_stop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_audio_open() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_audio_open", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_pause_screenshot_pc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_pause_screenshot_pc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cast_disconnected_pc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_cast_disconnected_pc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cast_screenshot_auth_pc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_cast_screenshot_auth_pc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bg_cast_history() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bg_cast_history", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_history() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_history", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_history_open() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_history_open", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_set_swipedown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_set_swipedown", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_set_swipeup() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_set_swipeup", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bg_tip1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bg_tip1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_stop_recording() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_stop_recording", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_nav_disable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_nav_disable", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_ic_nav_expand() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_4_ic_nav_expand", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gif_casting_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gif_casting_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ic_airplay_unselected() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_airplay_unselected", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_pause_screenshot_full_pc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_pause_screenshot_full_pc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
