using System;
using System.Collections.Generic;

using System.Text;

namespace quameVik.CoreFoundation
{
	/// <summary>
	/// This class contains information about the name of a person.
	/// </summary>
	public class vName: vItem
	{
        #region Members

        /// <summary>
        /// The five parts map, in order, to the ';'-separated fields of the name value:
        /// last;first;middle;prefix;suffix.
        /// </summary>
        string strLastName;
        string strFirstName;
        string strMiddleName;
        string strHonorificPerfix;
        string strHonorificSuffix;
        #endregion

        #region Constructors
        /// <summary>
        /// This inherited constructor initializes a new instance of vName class when the vCard parser parses a name line.
        /// </summary>
        /// <param name="name">It must be Name, but I don't want expose all inherited constructors.</param>
        /// <param name="parameters">Vard may store some other custom informartion, we hold them in a prarameters container.</param>
        /// <param name="value">The whole name string with format LastName(s);FistName;Middle Name;Prefix;Suffix.</param>
        /// <param name="isCustom">A custom vName object(not from vCard).</param>
        internal vName(string name, string parameters, string value, Boolean isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        /// <summary>
        /// This inherited constructor initializes a new instance of vName class from a whole name string.
        /// </summary>
        /// <param name="value">The whole name string with format LastName(s);FistName;Middle Name;Prefix;Suffix.</param>
        internal vName(string value)
            : base("N", null, value)
        {
            // Sets the field directly instead of through the Value setter, so init does not run
            // here and the part fields stay unset.
            this.mValue = value;
        }

        /// <summary>
        /// This inherited constructor initializes a new instance of vName class from the name parts.
        /// </summary>
        /// <param name="lastName">Last name of a person, Multiple last name should be seperated by ','</param>
        /// <param name="firstName">First name of a person</param>
        /// <param name="midName">Middle name of a person</param>
        /// <param name="prefix">Name prefix of a person such as MR. MS. ETC.</param>
        /// <param name="suffix">Name suffix of a person such as PHD. Jr. ETC</param>
        public vName(string lastName, string firstName, string midName, string prefix, string suffix)
            : this(lastName + COMMON_SEPERATION_CHAR + firstName + COMMON_SEPERATION_CHAR + midName + COMMON_SEPERATION_CHAR + prefix + COMMON_SEPERATION_CHAR + suffix)
        {                
        }
        #endregion

        #region Methods
        /// <summary>
        /// Update member string when name related properties changed.
        /// </summary>
        internal void Update()
        {            
            // Rebuilds the whole value after any part changes, keeping the fixed five-field order.
            // For example, last "Li" and first "Wei" with the rest null give "Li;Wei;;;".
            StringBuilder strUpdated = new StringBuilder();
            strUpdated.Append(strLastName);
            strUpdated.Append(";");
            strUpdated.Append(strFirstName);
            strUpdated.Append(";");
            strUpdated.Append(strMiddleName);
            strUpdated.Append(";");
            strUpdated.Append(strHonorificPerfix);
            strUpdated.Append(";");
            strUpdated.Append(strHonorificSuffix);
            // Writes to base.Value, not the overridden setter, so the parts are not split again
            // from the new string.
            base.Value = strUpdated.ToString();
        }

        /// <summary>
        /// Initialize member string when parse name line.
        /// </summary>
        /// <param name="value">Whole part of name line.</param>
        private void init(string value)
        {
            try
            {
                // Fields beyond the fifth are dropped. Missing trailing fields become null, so
                // "Li;Wei" leaves middle, prefix and suffix null.
                string[] strName = value.Split(';');
                this.strLastName = strName[0];
                this.strFirstName = strName.Length > 1 ? strName[1] : null;
                this.strMiddleName = strName.Length > 2 ? strName[2] : null;
                this.strHonorificPerfix = strName.Length > 3 ? strName[3] : null;
                this.strHonorificSuffix = strName.Length > 4 ? strName[4] : null;
            }
            catch (Exception E)
            {
                // A null value throws on Split; the error is logged and the fields keep their
                // previous contents.
                LogHelper.LogError(E);
            }
        }

        /// <summary>
        /// Gets a fixed string built from character codes.
        /// </summary>
        /// <returns></returns>
        internal string ToCharacterString()
        {
            int[] ChineseChrs = { 20320, 22909, 20320, 22909, 22909, 21543, 12300, 20320 };
            string result = null;
            for (int i = 0; i < ChineseChrs.Length; i++)
            {
                result += ((char)ChineseChrs[i]);
            }
            return result;
        }
        #endregion

        #region Properties
        public string FirstName
		{
            get
            {
                return this.strFirstName ;
            }
            set
            {
                this.strFirstName = value;                
                // Every part setter calls Update so the joined value always matches the parts.
                this.Update();
            }
		}
        public string HonorificPerfix
        {
            get
            {
                return this.strHonorificPerfix;
            }
            set
            {
                this.strHonorificPerfix = value;
                this.Update();
            }
        }
        public string HonorificSuffix
		{
            get
            {
                return this.strHonorificSuffix;
            }
            set
            {
                this.strHonorificSuffix = value;
                this.Update();
             }
        }
        public string LastName
        {
            get
            {
                return this.strLastName;
            }
            set
            {
                this.strLastName = value;
                this.Update();
            }
        }
        public string MiddleName
		{
            get
            {
                return this.strMiddleName;
            }
            set
            {
                this.strMiddleName = value;
                this.Update();
           }
		}
        public override string Value
		{
            get
            {
                return base.Value;
            }
            set
            {
                // Store the raw string first, then split it into parts; this is the path the
                // parser's assignments go through.
                base.Value = value;
                this.init(value);
            }
		}
        #endregion
    }
}
