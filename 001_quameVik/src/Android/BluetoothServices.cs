using System;
using InTheHand.Net.Bluetooth;

namespace quameVik.Android
{
    /// <summary>The Bluetooth stack of this PC as the accessibility check reads it (IsEnabled).</summary>
    public static class BluetoothServices
    {
        public class Stack
        {
            public bool IsEnabled
            {
                get { return BluetoothRadio.PrimaryRadio != null; }
            }
        }

        public static object GetStack(bool blnMicrosoft, bool blnWidcomm, bool blnAny, bool blnBlueSoleil)
        {
            return new Stack();
        }

        public static Type GetAccessibilityLogic()
        {
            return typeof(Stack);
        }
    }
}
