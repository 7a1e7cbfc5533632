/*
 * Holds one postal address as separate text parts (street, post box, neighborhood, city, province,
 * region, postal code, country, country code), plus a free-form Address string and an IsSimple
 * flag. Each property reads and writes only its own private field, and no property reads or
 * changes another. Callers must therefore keep the parts and Address consistent themselves. IMItem
 * derives from this class and so carries the same fields.
 */
namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Adds only address fields to ContactItem; it declares no constructor, so every string starts
    /// as null and IsSimple as false.
    /// </summary>
    public class AddressItem : ContactItem
    {
        private string city;

        public string City
        {
            set
            {
                // String != is ordinal, case-sensitive value equality. "Paris" replacing "paris"
                // is assigned, and null against an empty string counts as a change. When the
                // values are equal the field is left as it is, and neither branch has any other
                // side effect.
                if (this.city != value)
                {
                    this.city = value;
                }
            }
            get
            {
                return this.city;
            }
        }

        private string country;

        public string Country
        {
            set
            {
                if (this.country != value)
                {
                    this.country = value;
                }
            }
            get
            {
                return this.country;
            }
        }

        /// <summary>
        /// Stored apart from Country; nothing checks that the code and the country name agree.
        /// </summary>
        private string countryCode;

        public string CountryCode
        {
            set
            {
                if (this.countryCode != value)
                {
                    this.countryCode = value;
                }
            }
            get
            {
                return this.countryCode;
            }
        }

        /// <summary>
        /// Kept as text, so leading zeros and letters in a postal code survive unchanged.
        /// </summary>
        private string postalCode;

        public string PostalCode
        {
            set
            {
                if (this.postalCode != value)
                {
                    this.postalCode = value;
                }
            }
            get
            {
                return this.postalCode;
            }
        }

        private string province;

        public string Province
        {
            set
            {
                if (this.province != value)
                {
                    this.province = value;
                }
            }
            get
            {
                return this.province;
            }
        }

        private string street;

        public string Street
        {
            set
            {
                if (this.street != value)
                {
                    this.street = value;
                }
            }
            get
            {
                return this.street;
            }
        }

        private string postBox;

        public string PostBox
        {
            set
            {
                if (this.postBox != value)
                {
                    this.postBox = value;
                }
            }
            get
            {
                return this.postBox;
            }
        }

        private string neighborhood;

        public string Neighborhood
        {
            set
            {
                if (this.neighborhood != value)
                {
                    this.neighborhood = value;
                }
            }
            get
            {
                return this.neighborhood;
            }
        }

        private string region;

        public string Region
        {
            set
            {
                if (this.region != value)
                {
                    this.region = value;
                }
            }
            get
            {
                return this.region;
            }
        }

        /// <summary>
        /// Nothing in this class sets or reads this flag from the other fields.
        /// </summary>
        private bool isSimple;

        public bool IsSimple
        {
            set
            {
                // Same guarded assignment as the string setters, using bool equality, so setting
                // false on a new item changes nothing.
                if (this.isSimple != value)
                {
                    this.isSimple = value;
                }
            }
            get
            {
                return this.isSimple;
            }
        }

        /// <summary>
        /// Free-form text stored beside the structured parts; it is neither built from them nor
        /// split into them.
        /// </summary>
        private string address;

        public string Address
        {
            set
            {
                if (this.address != value)
                {
                    this.address = value;
                }
            }
            get
            {
                return this.address;
            }
        }
    }
}
