namespace quameVik.Android
{
    /// <summary>The language keys of the mirror window's texts.</summary>
    public enum CommonLanguageKey
    {
        Android_VNC_frmVNC_1,
        Android_VNC_frmVNC_2,
        Android_VNC_frmVNC_3,
        Android_VNC_frmVNC_5,
        Android_VNC_frmVNC_CloseVideo,
        Android_VNC_frmVNC_More,
        Android_VNC_frmVNC_Mute,
        Android_VNC_frmVNC_MutePhone,
        Android_VNC_frmVNC_OpenVideo,
        Android_VNC_frmVNC_Pause,
        Android_VNC_frmVNC_QualityHigh,
        Android_VNC_frmVNC_QualityLow,
        Android_VNC_frmVNC_QualityMedium,
        Android_VNC_frmVNC_Resume,
        Android_VNC_frmVNC_UnMute,
        Android_VNC_frmVNC_UnMutePhone,
        Android_VNC_frmVNC_WarnChannelNotReady,
    }

}
