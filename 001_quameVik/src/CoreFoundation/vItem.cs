using System;
using System.Text;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// value element of vCard
    /// </summary>
    public class vItem
    {
        #region Fields

        /// <summary>
        /// Separates the parts of a structured value (e.g. last;first;middle;prefix;suffix).
        /// </summary>
        protected const char COMMON_SEPERATION_CHAR = ';';
        /// <summary>
        /// Separates a line's name (and parameters) from its value.
        /// </summary>
        protected const char COMMON_NAME_VALUE_SEPERATION_CHAR = ':';
        protected const string LINE_SEPERATION_STRING = "\r\n";
        /// <summary>
        /// Label text of an item whose label type is not a known one.
        /// </summary>
        public const string LABEL_ITEM_OTHERS = "OTHERS";

        //Belongs to vCard
        protected vCard mOwner;
        /// <summary>
        /// Kept as a plain string because custom names such as X- extensions are allowed alongside
        /// the standard ones.
        /// </summary>
        protected string mName; //not proper to name as vItemNameEnum( e.g. X-XXXXX)
        protected string mParameters;    // Beside the type parameter, there is a customized parameter, such as ` ny=CA`
        protected string mValue;         // vCard value
        protected vLabelType mType; // Internal handling on vLableType
        protected Encoding mEncoding;    //Not handled internally now.
        protected bool mIsCustom;            // Default = false. Indicates whether the name is custom-made.
        protected Dictionary<string, string> mDictExtend;
        #endregion

        /// <summary>
        /// Get/Set the vCard that owns the item.
        /// </summary>
        internal vCard vCard
        {
            get { return mOwner; }
            set { mOwner = value; }
        }

        /// <summary>
        /// create with default value
        /// </summary>
        internal vItem()
        {

        }

        /// <summary>
        /// create with a value only; the name is left to the item's kind
        /// </summary>
        internal vItem(String value)
        {
            this.Value=value;
        }

        /// <summary>
        /// create with a value and its label type
        /// </summary>
        internal vItem(String value, vLabelType type, string strLabel)
        {
            this.Value=value;
            this.Type=type;
        }

        /// <summary>
        /// create with the given properties
        /// </summary>
        internal vItem(String name, String parameters, String value)
        {
            this.mName=name;
            this.mParameters=parameters;
            this.Value=value;
            if (mParameters!=null)
            {
                // Type is derived from the raw parameter text only when parameters were given;
                // otherwise it keeps its default.
                this.Type=StringToLabel(this.mParameters);
            }
        }


        /// <summary>
        /// create with the given properties
        /// </summary>       
        internal vItem(String name, String value, vLabelType type, string strLabel)
        {
            this.mName=name;
            this.Value=value;
            this.Type=type;
        }

        /// <summary>
        /// strLabel is accepted but not stored here; only name, value, type and the custom flag are
        /// kept.
        /// </summary>
        internal vItem(String name, String value, vLabelType type, string strLabel, bool isCustom)
        {
            // When the caller does not flag the name as custom, any name starting with "X-"
            // (case-sensitive) is still marked custom. A true flag is taken as given without
            // checking the name.
            if (isCustom==false)
            {
                this.mName=name;

                if (this.Name.StartsWith("X-"))
                    this.mIsCustom=true;
                else
                    this.mIsCustom=false;
    
            }
            else
            {
                this.mName=name;
                this.mIsCustom=isCustom;
            }

            this.Value=value;
            this.Type=type;
        }


        internal vItem(String name, String parameters, String value, bool isCustom)
        {

            this.mName=name;
            this.mParameters=parameters;
            this.Value=value;
            this.mIsCustom=isCustom;

            if (mParameters!=null)
            {
                this.Type=StringToLabel(this.mParameters);
            }

        }

        /// <summary>
        /// dictExtend is kept by reference, so later changes to the caller's dictionary are seen by
        /// this item.
        /// </summary>
        internal vItem(String name, String parameters, String value, bool isCustom, Dictionary<string, string> dictExtend)
        {

            this.mName=name;
            this.mParameters=parameters;
            this.Value=value;
            this.mDictExtend=dictExtend;
            this.mIsCustom=isCustom;


            // Type is set last so it is derived from parameters that are already stored.
            if (mParameters!=null)
            {
                this.Type=StringToLabel(this.mParameters);
            }


        }

        internal void ApplyParts(string first, string second, string third, bool flag, Dictionary<string, string> extend)
        {
        }

        internal void ApplyText(String text)
        {
        }

        /// <summary>
        /// The label type named in a parameter text such as "TYPE=WORK;PREF" (names compared
        /// without regard to case); OTHER when none is named.
        /// </summary>
        public static vLabelType StringToLabel(string parameters)
        {
            if (!string.IsNullOrEmpty(parameters))
            {
                foreach (string part in parameters.Split(new char[] { ';', ',', '=' }, StringSplitOptions.RemoveEmptyEntries))
                {
                    foreach (string name in Enum.GetNames(typeof(vLabelType)))
                    {
                        if (string.Equals(name, part.Trim(), StringComparison.OrdinalIgnoreCase))
                        {
                            return (vLabelType)Enum.Parse(typeof(vLabelType), name);
                        }
                    }
                }
            }
            return vLabelType.OTHER;
        }

        private void ApplyLabel(vLabelType type, string label)
        {
        }

        public override String ToString()
        {
            return null;
        }

        #region  Properties

        /// <summary>
        /// Will return true when the value is null.
        /// </summary>
        public virtual bool IsEmtpy
        {
            get {
                // Only null counts as empty; an empty string is a present value.
                return mValue == null;
            }
        }

        /// <summary>
        /// Get/Set whether the name is custom-made.
        /// </summary>
        public bool IsCustom
        {
            get { return mIsCustom; }
            set { mIsCustom = value; }
        }
        /// <summary>
        /// Get identified name of current row. 
        /// </summary>
        public virtual string Name
        {
            get { return mName; }
            internal set { mName = value; }
        }

        /// <summary>
        /// Set/Get the Parameters of one row.
        /// </summary>
        public virtual string Parameters
        {
            get { return mParameters; }
            set
            {
                mParameters = value;
            }
        }

        /// <summary>
        /// Set/Get the vCard value of the Item.
        /// </summary>
        public virtual String Value
        {
            get { return mValue; }
            set { mValue = value; }
        }

        /// <summary>
        /// Set/Get vLabel type of the current item. 
        /// </summary>
        public virtual vLabelType Type
        {
            get
            {

                return mType;
            }
            set
            {

                mType = value;
            }
        }

        /// <summary>
        /// Set/Get the vLabel name. 
        /// </summary>
        public string Label
        {
            get
            {


                // Only OTHER yields a label, namely the type's enum name; every other type gives
                // null.
                return mType == vLabelType.OTHER ? mType.ToString() : null;
            }
            set
            {

                // The label is applied against the current type, so set Type before Label.
                ApplyLabel(mType, value);
            }
        }

        #endregion
    }
}
