using System;
using System.Collections.Generic;



namespace quameVik.CoreFoundation
{
	/// <summary>
	/// Contains information about related item.
	/// </summary>
	public class vRelated:vItem
	{
        /// <summary>
        /// This inherited constructor initializes a new instance of vRelated class when the vCard parser parses a related item.
        /// </summary>
        /// <param name="name">The item name, but I don't want expose all inherited constructors.</param>
        /// <param name="parameters">Vard may store some other custom informartion, we hold them in a prarameters container.</param>
        /// <param name="value">The value of a related item.</param>
        /// <param name="isCustom">A custom vRelated object(not from vCard).</param>
        internal vRelated(string name, string parameters, string value, Boolean isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        /// <summary>
        /// This inherited constructor initializes a new instance of vRelated class and set its information.
        /// </summary>
        /// <param name="value">The value of a custom item.</param>
        /// <param name="type">The label type of the item, such as work, home.</param>
        /// <param name="strLabel">If type value is others, we need to input a string to indicate what is its meaning.</param>
        internal vRelated(string value, vLabelType type, string strLabel)
            : base(value, type, strLabel)
        {
        }
	}

    /// <summary>
    /// A custom collection to store all vRelated objects, you can acces it by using [vCard - vCard.UnSupports]
    /// </summary>
    public class vRelatedCollection : vCustomItemCollection<vRelated>
    {
        /// <summary>
        /// Add new related object to the collection
        /// </summary>
        /// <param name="value">Text of the object</param>
        public void Add(string value)
        {
            // With no type, the item gets the default label from StringToLabel(null) and
            // LABEL_ITEM_OTHERS as its label text.
            vRelated item = new vRelated(value, vItem.StringToLabel(null), vItem.LABEL_ITEM_OTHERS);
            // Calls the inherited Add(vRelated) overload, so there is no recursion.
            this.Add(item);
        }

        /// <summary>
        /// Add new related object to the collection
        /// </summary>
        /// <param name="value">Text of the object</param>
        /// <param name="type">Label type of the object, such as mobile, work, home, fax</param>
        /// <param name="label">additional label.</param>
        public void Add(string value, vLabelType type, string label)
        {
            // The label is passed through unchanged and is meaningful when the type is others.
            vRelated item = new vRelated(value, type, label);
            this.Add(item);
        }
    }
}
