using System;
using System.Collections.Generic;

using System.Text;

namespace quameVik.CoreFoundation
{
	/// <summary>
	/// This class contains information about an uniform resource locator.
	/// </summary>
    public class vUrl : vItem
    {       
        /// <summary>
        /// This inherited constructor initializes a new instance of vUrl class when the vCard parser parses an uniform resource locator.
        /// </summary>
        /// <param name="name">It must be uniform resource locator, but I don't want expose all inherited constructors.</param>
        /// <param name="parameters">Vard may store some other custom informartion, we hold them in a prarameters container.</param>
        /// <param name="value">The value of an uniform resource locator.</param>
        /// <param name="isCustom">A custom vUrl object(not from vCard).</param>
        internal vUrl(string name, string parameters, string value, Boolean isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        /// <summary>
        /// This inherited constructor initializes a new instance of vUrl class and set its information.
        /// </summary>
        /// <param name="value">The value of an uniform resource locator.</param>
        /// <param name="type">The label type of the uniform resource locator, such as mobile, work or home.</param>
        /// <param name="strLabel">If the lable type is 'OTHERS', we need to input the string content.</param>
        internal vUrl(string value, vLabelType type, string strLabel)
            : base(value, type, strLabel)
        {
        }

        /// <summary>
        /// Convert current object content to string.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // Writes one line: the name, then the parameters if any, then the value, each joined
            // by COMMON_NAME_VALUE_SEPERATION_CHAR and ended by LINE_SEPERATION_STRING.
            StringBuilder strReturned = new StringBuilder();
            strReturned.Append(this.mName);
            // When parameters are null or empty, the separator is skipped as well, so no empty
            // parameter field is written between the name and the value.
            if (this.mParameters != null && this.mParameters.Length > 0)
            {
                strReturned.Append(COMMON_NAME_VALUE_SEPERATION_CHAR);
                strReturned.Append(this.mParameters);
            }
            strReturned.Append(COMMON_NAME_VALUE_SEPERATION_CHAR);
            // The value is appended exactly as stored, with no escaping or folding.
            strReturned.Append(this.mValue);
            strReturned.Append(LINE_SEPERATION_STRING);
            return strReturned.ToString();
        }
 
    }

    /// <summary>
    /// A custom collection to store all vUrl objects, you can acces it by using [vCard - vCard.Urls]
    /// </summary>
    public class vUrlCollection : vCustomItemCollection<vUrl>
    {
        /// <summary>
        /// Adds a new vUrl object in the collection.
        /// </summary>
        /// <param name="value">URL string, such as "www.sina.com.cn"</param>
        public void Add(string value)
        {
            // With no type, the URL gets the default label from StringToLabel(null) and
            // LABEL_ITEM_OTHERS as its label text.
            vUrl item = new vUrl(value, vItem.StringToLabel(null), vItem.LABEL_ITEM_OTHERS);
            // Calls the inherited Add(vUrl) overload.
            this.Add(item);

        }
        /// <summary>
        /// Adds a new vUrl object in the collection.
        /// </summary>
        /// <param name="value">URL sttring, such as "www.sina.com.cn"</param>
        /// <param name="type">URL type string, such as work, mobile ect.</param>
        /// <param name="label">If URL type if others, you need indicate what it is, such as '.net'.</param>
        public void Add(string value, vLabelType type, string label)
        {
            // Type and label are kept as given; the label text names the kind when the type is
            // others.
            vUrl item = new vUrl(value, type, label);
            this.Add(item);

        }
        
    }
 
}
