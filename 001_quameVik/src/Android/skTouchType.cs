namespace quameVik.Android
{
    public enum skTouchType
    {
        /// <summary>
        /// Groups sit at fixed bases written as sums: touch from 1, function keys 17, gesture 32,
        /// AR 48, UART 64, PC keys 80 and PC mouse 97.
        /// </summary>
        TOUCH_KIND = 1, /* 设备触控类型 */
        TOUCH_ID, /* 设备触控ID */
        TOUCH_X, /* 触控X 在设备上的坐标值 */
        TOUCH_Y, /* 触控Y 在设备上的坐标值 */
        TOUCH_KEEP_CS, /* 触控坐标保持转换 增加转换优化*/
        TOUCH_PRESSURE,  /* 触控压力 保留纯属是为了兼容处理 不支持  */

        FUN_KEY_KIND = 16 + 1, /* 功能键类型 */
        FUN_KEY_PRESSED , /* 功能键按下 */
        GESTURE_KIND = 32, /* 触控手势类型 */
        AR_FUN_KEY = 16 + 32, /* AR 功能键类型 */
        UART_FUN_KEY = 32 + 32, /* 串口功能键类型 */
        UART_KEYBOARD = 64 + 1, /* 串口键盘功能打开 */

        PC_KEY_KIND = 64 + 16, /* PC 按键类型 */
        PC_KEY_CODE, /* PC 按键编码 */
        PC_KEY_CTRL_KIND, /* PC 按键ctrl类型 */
        PC_TEXT_KIND,  /* PC文本类型 */
        PC_IMAGE_KIND, /*  PC图片类型 */

        /// <summary>
        /// 64 + 32 + 1 is 97, so the mouse fields run 97 to 101.
        /// </summary>
        PC_MOUSE_KIND = 64 + 32 + 1, /* PC 鼠标事件类型 */
        PC_MOUSE_BUTTON, /* PC 鼠标事件按键 */
        PC_MOUSE_X, /* PC 鼠标事件X坐标 */
        PC_MOUSE_Y,  /* PC 鼠标事件Y坐标 */
        PC_MOUSE_KEEP_CS, /* PC 鼠标事件坐标保持转换 增加转换优化*/
        skTouchInternationalText = 128,
        skTouchAirImg,
        skTouchSvr2DevUdpPort,
        skTouchSvr2DevPingTcpPort,
        skTouchLockTaskPressed,
        skTouchLockTaskUnpressed,
        skTouchMhlSize,
        skTouchMhlServicePort
    }
}
