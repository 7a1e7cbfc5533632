using System;
using System.Collections.Generic;


namespace quameVik.CoreFoundation
{
	/// <summary>
    /// This class contains information about the nickname of a person.
    /// </summary>
    public class vNickName : vItem
    {
        /// <summary>
        /// This inherited constructor initializes a new instance of vNickName class when the vCard parser parses a nickname line.
        /// </summary>
        /// <param name="name">It must be nickname, but I don't want expose all inherited constructors.</param>
        /// <param name="parameters">Vard may store some other custom informartion, we hold them in a prarameters container.</param>
        /// <param name="value">The value of an nickname.</param>
        /// <param name="isCustom">A custom vNickName object(not from vCard).</param>
        internal vNickName(string name, string parameters, string value, Boolean isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        /// <summary>
        /// This inherited constructor initializes a new instance of vNickName class and set its information.
        /// </summary>
        /// <param name="value">The value of an nickname.</param>
        internal vNickName(string value)
            : base(value)
        {
        }
    }

    /// <summary>
    /// A custom collection to store all vNickName objects, you can acces it by using [vCard - vCard.NickNames]
    /// </summary>
    public class vNickNameCollection : vCustomItemCollection<vNickName>
    {
        /// <summary>
        /// Adds a new vNickName object in the collection.
        /// </summary>
        /// <param name="value">Nickname string.</param>
        public void Add(string value)
        {
            // A nickname has no label type, so it uses the single-value base constructor.
            vNickName item = new vNickName(value);
            // Calls the inherited Add(vNickName) overload, so there is no recursion.
            this.Add(item);
        }
    }
}
