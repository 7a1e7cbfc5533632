using System;
using quameVik.CoreFoundation;
using System.Windows.Forms;
using System.ComponentModel.Design;

namespace quameVik.Components
{
    public partial interface IApplication : IServiceContainer
    {
        /// <summary>
        /// 语言
        /// </summary>
        LanguageInterface Language { get; }

        /// <summary>
        /// The signed-in user's socket.
        /// </summary>
        quameVik.Android.AirSocket Client { get; }

        /// <summary>
        /// 当前操作
        /// </summary>
        ActionFuncType Action { get; set; }

        /// <summary>
        /// 修改导航菜单名字
        /// </summary>
        void SetLabelText(FunctionKey func, string strText);

        /// <summary>
        /// 修改导航菜单数字
        /// </summary>
        void SetItemNumber(FunctionKey func, int number, string deviceId, DeviceType devType = DeviceType.iOS);

        /// <summary>
        /// 跳转到欢迎界面
        /// </summary>
        void GotoWelcome(object frmTag);

        /// <summary>
        /// 跳转到相应菜单
        /// </summary>
        void GotoItem(ActionFuncType actType);

        /// <summary>
        /// 仅切换界面，不作连接处理（现用于刷新机器图标选中状态时使用）
        /// </summary>
        /// <param name="actType"></param>
        void GotoItemLocal(ActionFuncType actType);

        /// <summary>
        /// 跳转到网站
        /// </summary>
        void GotoSite(string strSiteName, string strUrl = "");
        /// <summary>
        /// Overload that also takes an action type and a device id; strUrl defaults to an empty
        /// string just as in the other overload.
        /// </summary>
        void GotoSite(ActionFuncType type, string strSiteName, string strDeviceID, string strUrl = "");

        /// <summary>
        /// 右侧菜单
        /// </summary>
        tbRadioButton GetClickedItem();

        /// <summary>
        /// Raised while the main form is closing, using the standard Windows Forms closing
        /// arguments.
        /// </summary>
        event FormClosingEventHandler MainFormClosing;

        /// <summary>
        /// Raised when navigation to a site is requested.
        /// </summary>
        event GoToSiteEventEventHandler GoToSiteEvent;

        delegate void GoToSiteEventEventHandler(object sender, string url);
    }
}
