/*
 * Date item of a vCard, holding a DateTime next to vItem's text fields. Parsed items go through
 * the base constructor, which leaves DateValue at DateTime.MinValue.
 */
using System;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Date element of vCard
    /// </summary>
    public class vDate : vItem
    {
        private DateTime dateValue;

        internal vDate(String name, String parameters, String value, bool isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {

        }

        /// <summary>
        /// Sets the date and label type only; Value stays null, so IsEmtpy reports true.
        /// </summary>
        internal vDate(DateTime value, vLabelType type, string strLabel)
        {
            this.DateValue=value;
            Type=type;
            
        }

        public DateTime DateValue
        {
            get { return dateValue; }
            set { dateValue=value; }
        }
    }
}
