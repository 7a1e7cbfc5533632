using System;
using System.Collections.Generic;
namespace quameVik.CoreFoundation
{
	/// <summary>
	/// This class contains information about an e-mail address. 
    /// </summary>
    public class vEmail : vItem
    {
        /// <summary>
        /// This inherited constructor initializes a new instance of vEmail class when the vCard parser parses an email address.
        /// </summary>
        /// <param name="name">It must be Email, but I don't want expose all inherited constructors.</param>
        /// <param name="parameters">Vard may store some other custom informartion, we hold them in a prarameters container.</param>
        /// <param name="value">The value of an email address.</param>
        /// <param name="isCustom">A custom vEamil object(not from vCard).</param>
        internal vEmail(string name, string parameters, string value, Boolean isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        /// <summary>
        /// This inherited constructor initializes a new instance of vEmail class and set its information.
        /// </summary>
        /// <param name="value">The value of an email address.</param>
        /// <param name="type">The label type of the email address, such as internet, X400.</param>
        /// <param name="strLabel">If the type is others, we need input a string to indicate it.</param>
        internal vEmail(string value, vLabelType type, string strLabel)
            : base(value, type, strLabel)
        {
        }
    }

    /// <summary>
    /// A custom collection to store all vEmail objects, you can acces it by using [vCard - vCard.Emails]
    /// </summary>
    public class vEmailCollection : vCustomItemCollection<vEmail>
    {
        /// <summary>
        /// Adds a new vEamil object in the collection. 
        /// </summary>
        /// <param name="value">Email address, such as "mailto:someone@mail.example"</param>
        public void Add(string value)
        {
            // Without a type, the label comes from StringToLabel(null) and the custom text falls
            // back to LABEL_ITEM_OTHERS, the same defaults the phone, URL and related collections
            // use.
            vEmail item = new vEmail(value, vItem.StringToLabel(null), vItem.LABEL_ITEM_OTHERS);
            // Calls the inherited Add(vEmail) overload, not this one, so there is no recursion.
            this.Add(item);
        }
        
        /// <summary>
        /// Adds a new vEamil object in the collection.
        /// </summary>
        /// <param name="value">>Email address, such as "mailto:someone@mail.example"</param>
        /// <param name="type">Email label type, such as internet, x400</param>
        /// <param name="label">Set an customize email type, such as skype.</param>
        public void Add(string value, vLabelType type, string label)
        {
            // Type and label are passed through as given; when the type is others, the label
            // string names the custom kind.
            vEmail item = new vEmail(value, type, label);
            this.Add(item);
        }
    }
}
