using System;
using System.Collections.Generic;


namespace quameVik.CoreFoundation
{
	/// <summary>
	/// This class constains information about an IM address.
	/// </summary>
    public class vIM : vItem
    {
        #region Members

        /// <summary>
        /// Holds the service enum, which the constructor checks against vIMType before keeping it.
        /// </summary>
        private vIMType vImType;
        /// <summary>
        /// Free-text protocol kept beside the service; an empty string is passed when none is
        /// given.
        /// </summary>
        private string strProtocol;
        #endregion

        #region Methods
        /// <summary>
        /// Check the input string is an im account or not.
        /// </summary>
        /// <param name="strName">Input string.</param>
        /// <returns>True or False</returns>
        public static Boolean CheckIsIM(string strName)
        {
            // A null strName throws on Equals; the catch turns that into false rather than letting
            // it reach the caller.
            try
            {
                foreach (string s in Enum.GetNames(typeof(vIMType)))
                {
                    // The comparison uses the current culture and ignores case, so "aol" and "AOL"
                    // both match an enum name.
                    if (strName.Equals(s,StringComparison.CurrentCultureIgnoreCase ))
                    {
                        return true;
                    }
                }
                return false;
            }
            catch (Exception)
            {
                return false;
            }
        }

        #endregion

        #region Constructors
        /// <summary>
        /// This inherited constructor initializes a new instance of vIM class when the vCard parser parses an IM address.
        /// </summary>
        /// <param name="name">It must be im, but I don't want expose all inherited constructors.</param>
        /// <param name="parameters">Vard may store some other custom informartion, we hold them in a prarameters container.</param>
        /// <param name="value">The value of an IM address.</param>
        /// <param name="isCustom">A custom vIM object(not from vCard).</param>
        internal vIM(string name, string parameters, string value, Boolean isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        /// <summary>
        /// This inherited constructor initializes a new instance of vIM class and set its information.
        /// </summary>
        /// <param name="value">The vlaue of an IM address.</param>
        /// <param name="service">The service register the IM address, such as aol, skype, yahoo.</param>
        /// <param name="type">The label type of adress, such as internet, x400.</param>
        /// <param name="strLabel">If the type is others, we need input a string to indicate it.</param>
        internal vIM(string value, vIMType service, vLabelType type, string strLabel, string strProtocol)
            : base(value, type, strLabel)
        {
            // The service must be stored before validateAndPortService runs, because that check
            // reads this field.
            this.vImType = service;
            this.strProtocol = strProtocol;
            // Runs last so an out-of-range enum value is ported before the object is used.
            this.validateAndPortService();
        }

        /// <summary>
        /// We need the raw type to meet the .net framework limit, such as aol or AOL, the name will be improper in vCard.
        /// This method will validate type of input.
        /// </summary>
        private void validateAndPortService()
        {
            try
            {
                // Casting an arbitrary integer to vIMType compiles, so a value may not be one of
                // the named members; such values go through Port.
                if (Enum.IsDefined(typeof(vIMType), this.vImType) == false)//valide
                {
                    this.Port();
                }
            }
            catch (Exception)
            {
                // Any failure in the check also falls back to Port, so construction does not throw
                // from here.
                this.Port();
            }
        }

        /// <summary>
        /// Port raw type to proper type.
        /// </summary>
        private void Port()
        {
            // Compares each enum name, ignoring case, with the current service text.
            foreach (string sItem in Enum.GetNames(typeof(vIMType)))
            {
                try
                {
                    if (sItem.Equals(this.vImType.ToString(), StringComparison.CurrentCultureIgnoreCase))
                    {
                        this.vImType = (vIMType)Enum.Parse(typeof(vIMType), sItem);
                        break;
                    }
                }
                catch (Exception)
                {
                }
            }

            //If it still unreasonable, then set it as 'others'.
            string value = this.vImType.ToString();
            if (Enum.IsDefined(typeof(vIMType), this.Value) == false)
            {

                this.vImType = vIMType.OTHERS;
            }
        }
        #endregion


        #region Properties
        public vIMType Service
        {
            get { return this.vImType; }
            set { this.vImType = value; }
        }

        /// <summary>
        /// Plain storage: setting Service or Protocol skips the validation the constructor runs.
        /// </summary>
        public string Protocol
        {
            get { return this.strProtocol; }
            set { this.strProtocol = value; }
        }
        #endregion
    }


    /// <summary>
    /// A custom collection to store all vIM objects, you can acces it by using [vCard - vCard.IMs]
    /// </summary>
    public class vIMCollection : vCustomItemCollection<vIM>
    {
        /// <summary>
        /// Adds a new vIM object in the collection.
        /// </summary>
        /// <param name="value">IM address such as someone@mail.example</param>
        public void Add(string value)
        {
            // The single-argument Add always picks MSN as the service, with the default label and
            // an empty protocol.
            vIM item = new vIM(value, vIMType.MSN, vItem.StringToLabel(null), vItem.LABEL_ITEM_OTHERS,"");
            this.Add(item);
        }

        /// <summary>
        /// Adds a new vIM object in the collection.
        /// </summary>
        /// <param name="value">IM address such as someone@mail.example</param>
        /// <param name="service">IM service provider such as aol, skype, yahoo</param>
        /// <param name="type">Email label type, such as internet, x400</param>
        /// <param name="label">Set an customize email type, such as skype.</param>
        public void Add(string value, vIMType service, vLabelType type, string label, string strProtocol)
        {
            // Passes the caller's service through, so the constructor's validation applies to it.
            vIM item = new vIM(value, service, type, label, strProtocol);
            this.Add(item);
        }
    }}
