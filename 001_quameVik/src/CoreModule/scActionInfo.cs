/*
 * Plain data types for recorded phone actions. An scActionInfo holds device and mirrored screen
 * sizes, system requirements, timestamps and a list of scActionItem, each pairing an scActionType
 * with an untyped Value. Touch and button input is described by scActionPoint, keyboard input by
 * scActionKey with scEventKeyArgs built from a WinForms KeyEventArgs. scActionInfoComparer orders
 * records by OSRequire.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    #region scActionPoint 相对action,dicAction,dicHardKey 对应位置默认Map关联控件位置,依据操作发生时的位置进行计算
    /// <summary>
    /// scActionPoint 相对action,dicAction,dicHardKey 对应位置默认Map关联控件位置,依据操作发生时的位置进行计算
    /// <para>
    /// scActionPoint.TouchLocation == Point.Empty 默认使用Map关联控件位置，
    /// Map关联控件对象(默认为:ClientPicture)可通过ModuleMap下的SkinPictureName属性进行配置
    /// </para>
    /// </summary>
    public class scActionPoint
    {
        /// <summary>
        /// 触屏位置(生产环境)
        /// <para>使用ModuleMap下的SkinPictureName对象中的ClientLocation属性点需设置为：Point.Empty</para>
        /// </summary>
        public Point TouchLocation;
        /// <summary>
        /// 触屏类型
        /// </summary>
        public EventTouch TouchType;
        /// <summary>
        /// 按键操作事件类型
        /// </summary>
        public EventButton Button;

        public scActionPoint() { }
    }
    #endregion

    #region scActionKey 键盘动作
    /// <summary>
    /// scActionKey 键盘动作
    /// </summary>
    public class scActionKey
    {
        /// <summary>
        /// 按键类型
        /// </summary>
        public EventKeyboard KeyType;
        /// <summary>
        /// 按键参数
        /// </summary>
        public scEventKeyArgs KeyEvent;

        public scActionKey() { }
    }
    #endregion

    #region scEventKeyArgs
    public class scEventKeyArgs : EventArgs
    {
        public bool Alt;
        public bool Control;
        public Keys KeyCode;
        public int KeyValue;
        public Keys KeyData;
        public Keys Modifiers;
        public bool Shift;
        public string TextInput;
        public scEventKeyArgs()
        {
        }
        /// <summary>
        /// Copies every KeyEventArgs value except Modifiers, which stays Keys.None, and TextInput,
        /// which stays null; the parameterless constructor leaves all fields at their defaults.
        /// </summary>
        public scEventKeyArgs(KeyEventArgs arg)
        {
            this.Alt = arg.Alt;
            this.Control = arg.Control;
            this.KeyCode = arg.KeyCode;
            this.KeyValue = arg.KeyValue;
            this.KeyData = arg.KeyData;
            this.Shift = arg.Shift;
        }
    }
    #endregion

    #region scActionItem Value默认Point类型为PictureBox坐标(客户端映射控件)
    /// <summary>
    /// scActionItem Value默认Point类型为PictureBox坐标(客户端映射控件)
    /// </summary>
    public class scActionItem : EventArgs
    {
        /// <summary>
        /// 模拟动作
        /// </summary>
        public scActionType Key;
        /// <summary>
        /// 模拟动作参数
        /// </summary>
        public object Value;
        /// <summary>
        /// Internal, so only this assembly sets or reads the screen index, location and duration of
        /// an item.
        /// </summary>
        internal int ScreenIndex;
        internal Point Location;
        internal int Duration;
        public scActionItem() { }
        public scActionItem(scActionType key) { Key = key; }
        public scActionItem(scActionType key, object value) { Key = key; Value = value; }
    }
    #endregion

    #region scActionInfo 手机录制动作类
    /// <summary>
    /// scActionInfo 手机录制动作类
    /// </summary>
    public class scActionInfo : EventArgs
    {
        /// <summary>
        /// 手机要求系统版本
        /// </summary>
        public string OSRequire;
        /// <summary>
        /// 手机要求投屏端(镜子版本)
        /// </summary>
        public string DemonRequire;
        /// <summary>
        /// 手机屏幕大小
        /// </summary>
        public Size ScreenSizeOnDevice;
        /// <summary>
        /// 镜像屏幕大小
        /// </summary>
        public Size ScreenSizeOnComputer;
        /// <summary>
        /// 动作列表
        /// </summary>
        public List<scActionItem> Actions;
        /// <summary>
        /// 录制动作时间
        /// </summary>
        public DateTime Time;
        /// <summary>
        /// 编辑动作修改时间
        /// </summary>
        public DateTime ModifyDate;
        /// <summary>
        /// 描述
        /// </summary>
        public string Description;
        /// <summary>
        /// Internal like MonitorLocation and CreateDate, so code outside this assembly cannot set
        /// these values on a record.
        /// </summary>
        internal string FileName;
        /// <summary>
        /// 镜像截图所在计算机屏幕位置
        /// </summary>
        internal Point MonitorLocation;
        internal DateTime CreateDate;
    }
    #endregion

    #region scActionInfoComparer 按机型名称排序
    /// <summary>
    /// scActionInfoComparer 按机型名称排序
    /// </summary>
    public class scActionInfoComparer : IComparer<scActionInfo>
    {
        /// <summary>
        /// Explicit implementation, so it is reached only through an IComparer&lt;scActionInfo&gt;,
        /// e.g. List.Sort(comparer). string.Compare is culture-sensitive and sorts a null OSRequire
        /// before any text; a null record throws.
        /// </summary>
        int IComparer<scActionInfo>.Compare(scActionInfo x, scActionInfo y)
        {
            return string.Compare(x.OSRequire, y.OSRequire);
        }
    }
    #endregion
}
