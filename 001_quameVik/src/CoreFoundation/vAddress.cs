/*
 * Holds a vCard address as eight separate parts plus the raw value text inherited from vItem. The
 * properties read and write the parts one at a time. The Value getter joins the parts only to spot
 * the all-empty case: it returns an empty string then, and the stored text otherwise. Items come
 * either from parsed name, parameter and value text, where the base constructor derives the label
 * type from the parameters, or from vAddressCollection.Add.
 */
using System;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    public class vAddress: vItem
    {
        /// <summary>
        /// These part fields are independent of mValue, so setting a part never changes the stored
        /// text.
        /// </summary>
        private String postOfficeAddress;
        private String extendedAddress;
        private String street;
        private String city;
        private String region;
        private String postalCode;
        private String country;
        private string countryCode;

        internal vAddress(string name, string parameters, string value, bool isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        internal vAddress(string value, vLabelType type, string label)
        {
            this.Value=value;
            this.Type=type;
            this.Label=label;
        }

        public override string Value
        {
            get {
                 string strVal =this.postOfficeAddress + ";" + this.extendedAddress + ";" + this.street + ";" + this.city + ";" + this.region + ";" + this.postalCode + ";" +
                    this.country+";"+this.countryCode;
                // Null or empty parts add nothing to the join, so eight empty parts give exactly
                // seven semicolons; with only City set to "X" the text is ";;;X;;;;", which falls
                // through.
                if (strVal == ";;;;;;;")
                    return "";

                // When any part is set, this returns the stored text rather than strVal. Keeping
                // the two in step is left to whoever sets them, as vAddressCollection.Add does.
                return mValue;
            }
            // Stores the text as given, without splitting it into parts.
            set { mValue = value; }
        }

        public string HouseNumber
        {
            get { return postOfficeAddress; }
            set { postOfficeAddress=value; }
        }

        public string Floor
        {
            get { return extendedAddress; }
            set { extendedAddress=value; }
        }

        public string Street
        {
            get { return street; }
            set { street=value; }
        }

        public string City
        {
            get { return this.city; }
            set { this.city=value; }
        }

        public string Province
        {
            get { return this.region; }
            set { this.region=value; }
        }

        public string PostalCode
        {
            get { return this.postalCode; }
            set { this.postalCode=value; }
        }

        public string Country
        {
            get { return this.country; }
            set { this.country=value; }
        }

        public string CountryCode
        {
            get { return this.countryCode; }
            set { this.countryCode=value; }
        }
    }
}
