/*
 * Where a click happened: the lyrics window, the player or the settings form.
 */
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public enum ClickType
    {
        //歌词窗口
        LrcForm,
        //播放器界面上
        Player,
        //设置界面
        SettingForm
    }
}
