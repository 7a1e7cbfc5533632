/*
 * Adds addresses from their separate parts. The shorter overloads supply a null label and then a
 * null country code and forward to the full overload. That overload joins all eight parts with ';'
 * as the item's text, copies each part into the item's properties and adds it through the typed
 * Add, which gives the item this collection's owner.
 */
using System;

namespace quameVik.CoreFoundation
{
    public partial class vAddressCollection: vCustomItemCollection<vAddress>
    {
        public void Add(vLabelType type, String postOfficeAddress, String extendedAddress, String street, String city, String province, String postalCode, String country)
        {
            this.Add(type, null, postOfficeAddress, extendedAddress, street, city, province, postalCode, country);
        }

        public void Add(vLabelType type, String label, String postOfficeAddress, String extendedAddress, String street, String city, String province, String postalCode, String country)
        {
            this.Add(type,label,postOfficeAddress, extendedAddress, street,city,province,  postalCode, country,null);
        }

        public void Add(vLabelType type, String label,String postOfficeAddress, String extendedAddress, String street, String city,String province , String postalCode, String country, String countryCode)
        {
            // A null part still leaves its separator: parts a through g with a null country code
            // give "a;b;c;d;e;f;g;".
            vAddress vAd = new vAddress(postOfficeAddress + ";" + extendedAddress + ";" + street + ";" + city + ";" + province + ";" + postalCode + ";" + country
                +";"+countryCode
                , type, label);
            // The constructor has already set Type, so this assigns it again only when label text
            // is given.
            if (!string.IsNullOrWhiteSpace(label))
                vAd.Type = type;

            // The constructor stores only the joined text, so the parts must be copied here;
            // without them the Value getter sees all parts empty and returns "".
            vAd.HouseNumber =postOfficeAddress;
            vAd.Floor = extendedAddress;
            vAd.Street = street;
            vAd.City = city;
            vAd.Province = province;
            vAd.PostalCode = postalCode;
            vAd.Country = country;
            vAd.CountryCode = countryCode;
            this.Add(vAd);
        }
    }
}
