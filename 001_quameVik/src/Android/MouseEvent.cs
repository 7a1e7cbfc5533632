using System;
using System.Collections.Generic;
using quameVik.Android;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Android
{
    /// <summary>
    /// MouseEvent.
    /// </summary>
    public class MouseEvent : IEquatable<MouseEvent>
    {

        /// <summary>
        /// button of event.
        /// </summary>
        public System.Windows.Forms.MouseButtons Button;
        /// <summary>
        /// finger of event.
        /// </summary>
        int finger = 1;

        /// <summary>
        /// keepcs of event.
        /// </summary>
        int keepcs;

        /// <summary>
        /// location of event.
        /// </summary>
        System.Drawing.Point location;

        /// <summary>
        /// Offset location of usb.
        /// </summary>
        System.Drawing.Point endlocation;

        /// <summary>
        /// type of event.
        /// </summary>
        MouseEventType type;

        #region method

        /// <summary>
        /// return a value of current list.
        /// </summary>
        public static CoreFoundation.JsonArray ToListJsonObject(List<MouseEvent> listMouseEvent)
        {
            // The output keeps the list order. A null list throws when the loop starts.
            CoreFoundation.JsonArray jsonObjectList = new CoreFoundation.JsonArray();
            foreach (MouseEvent me in listMouseEvent)
            {
                jsonObjectList.Add(me.ToJsonObject());
            }

            return jsonObjectList;
        }

        /// <summary>
        /// return a value of current jsonObject.
        /// </summary>
        public CoreFoundation.JsonObject ToJsonObject()
        {
            var jsonMouseObject = new CoreFoundation.JsonObject();

            jsonMouseObject["Button"] = this.Button.ToString();
            jsonMouseObject["Finger"] = this.finger.ToString();
            // KeepCs is always written as "0" whatever the KeepCs property holds.
            jsonMouseObject["KeepCs"] = "0";
            // Each coordinate is divided by 0.42 and truncated toward zero, e.g. X=42 gives 100
            // and X=10 gives 23. Both parts are joined as "X#Y".
            jsonMouseObject["Location"] = string.Format("{0}#{1}", (((int)((this.location.X) / 0.42)))
                                                                 , (((int)((location.Y - 0) / (double)0.42))));
            jsonMouseObject["Type"] = this.Type.ToString();
            return jsonMouseObject;
        }

        /// <summary>
        /// return a value of current this.
        /// </summary>
        public override string ToString()
        {
            // Uses the same 0.42 scaling as ToJsonObject, so the logged location matches what goes
            // into the JSON.
            return string.Format("Type is:{0},Button is:{1},Location Valus:{2}#{3}", this.type, this.Button, ((int)((this.location.X) / 0.42)), ((int)((location.Y - 0) / (double)0.42)));
        }

        #endregion

        #region properties

        /// <summary>
        /// 获取或设置 
        /// </summary>
        public int Finger { get => finger; set => finger = value; }
        /// <summary>
        /// 获取或设置 
        /// </summary>
        public int KeepCs { get => keepcs; set => keepcs = value; }
        /// <summary>
        /// 获取或设置 
        /// </summary>
        public System.Drawing.Point Location { get => location; set => location = value; }
        /// <summary>
        /// 获取或设置 --Offset location of usb.
        /// </summary>
        public System.Drawing.Point EndLocation { get => endlocation; set => endlocation = value; }
        /// <summary>
        /// 获取或设置 
        /// </summary>
        public MouseEventType Type { get => type; set => type = value; }
        /// <summary>
        /// 获取 
        /// </summary>
        public TouchKindType TouchKindType { get => default(TouchKindType); }

        #endregion

        /// <summary>
        /// ctor;
        /// </summary>
        public MouseEvent()
        {

        }

        /// <summary>
        /// 实现IEquatable接口，
        /// </summary>
        public bool Equals(MouseEvent other)
        {
            // Finger and EndLocation are not compared, so two events that differ only in those
            // fields count as equal.
            return (other != null) && ((this.Button == other.Button) && (this.keepcs == other.keepcs) 
                        && (this.location == other.location) && (this.type == other.type));
        }
    }
}
