using System;
using System.Collections.Generic;


namespace quameVik.CoreFoundation
{
	/// <summary>
	/// This class contains information about a telephone number.
	/// </summary>
    public class vPhoneNumber : vItem
    {
        /// <summary>
        /// This inherited constructor initializes a new instance of vPhoneNumber class when the vCard parser parses a telephone number.
        /// </summary>
        /// <param name="name">It must be telephone, but I don't want expose all inherited constructors.</param>
        /// <param name="parameters">Vard may store some other custom informartion, we hold them in a prarameters container.</param>
        /// <param name="value">The value of a phone number.</param>
        /// <param name="isCustom">A custom vPhoneNumber object(not from vCard).</param>
        internal vPhoneNumber(string name, string parameters, string value, Boolean isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        /// <summary>
        /// This inherited constructor initializes a new instance of vPhoneNumber class and set its information.
        /// </summary>
        /// <param name="value">The value of a phone number.</param>
        /// <param name="type">The label type of the phone number, such as work, home.</param>
        /// <param name="strLabel">If type value is others, we need to input a string to indicate what is its meaning.</param>
        internal vPhoneNumber(string value, vLabelType type, string strLabel)
            : base(value, type, strLabel)
        {
        }        
    }

    /// <summary>
    /// A custom collection to store all vPhoneNumber objects, you can acces it by using [vCard - vCard.PhoneNumbers]
    /// </summary>
    public class vPhoneNumberCollection : vCustomItemCollection<vPhoneNumber>
    {
        /// <summary>
        /// Adds a new vPhoneNumber object in the collection.
        /// </summary>
        /// <param name="value">Phone number.</param>
        public void Add(string value)
        {
            // With no type, the number gets the default label from StringToLabel(null) and
            // LABEL_ITEM_OTHERS as its label text.
            vPhoneNumber item = new vPhoneNumber(value, vItem.StringToLabel(null), vItem.LABEL_ITEM_OTHERS);
            // Calls the inherited Add(vPhoneNumber) overload.
            this.Add(item);
        }

        /// <summary>
        /// Adds a new vPhoneNumber object in the collection.
        /// </summary>
        /// <param name="value">Phone number.</param>
        /// <param name="type">Phone label type, such as work, home, mobile ect</param>
        /// <param name="label">If phone label type is others, then "Customer Premite Equipment"</param>
        public void Add(string value, vLabelType type, string label)
        {
            // The label text matters only when the type is others; it is passed through unchanged.
            vPhoneNumber item = new vPhoneNumber(value, type, label);
            this.Add(item);
        }
    }

}
