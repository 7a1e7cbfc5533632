/*
 * Holds one contact record in auto-properties: name parts with pinyin variants, birthday, photo,
 * organization fields, and lists of phone numbers, emails, related entries, URLs, dates, addresses
 * and IM entries. No property derives from another. The list properties start as null, so callers
 * must create each list before adding items.
 */
using System;
using System.Collections.Generic;
using System.Drawing;

namespace quameVik.CoreFoundation
{
    public class Contact
    {
        #region Operator

        /// <summary>
        /// The person record has a photo or not?
        /// This bit is located at field 5 bit 3
        /// </summary>
        public bool HasPhoto { set; get; }

        /// <summary>
        /// Kept apart from Identifier; no code here copies one into the other.
        /// </summary>
        public string IdentifierBackup { set; get; }

        public string Identifier { set; get; }
        /// <summary>
        /// DateTime is a value type, so an unset birthday reads as DateTime.MinValue rather than
        /// null.
        /// </summary>
        public DateTime Birthday { set; get; }
        public string FirstName { set; get; }
        public string FirstNamePinyin { set; get; }
        /// <summary>
        /// Photo, PictureItem and HasPhoto are set independently; HasPhoto is not computed from
        /// either.
        /// </summary>
        public Image Photo { set; get; }
        public PictureItem PictureItem { set; get; }

        public string LastName { set; get; }
        public string LastNamePinyin { set; get; }
        public string MiddleName { set; get; }
        public string MiddleNamePinyin { set; get; }

        public string Suffix { set; get; }
        public string Prefix { set; get; }
        public NameItem NameItem { set; get; }

        public string NickName { set; get; }
        public List<ContactItem> NickNameEx { set; get; }
        public string Notes{ set; get; }
        public List<ContactItem> NotesEx{ set; get; }
        public OrganizationItem Organization { set; get; }
        public string CompanyName { set; get; }
        public string Department { set; get; }

        public string JobTitle { set; get; }
        public List<ContactItem> PhoneNumbers { set; get; }
        public List<ContactItem> Emails { set; get; }
        public List<ContactItem> Relateds { set; get; }
        public List<ContactItem> URLs { set; get; }
        public List<ContactItem> Dates { set; get; }

        public List<AddressItem> Addresses { set; get; }
        public List<IMItem> IMs { set; get; }
        public ChangeType ChangeType { set; get; }
        #endregion

        /// <summary>
        /// Both hooks have empty bodies, so calling them has no effect.
        /// </summary>
        private void OnIdentifierChanged(ref object a) { }
        private void OnPropertyChanged(ref object a, ChangeType b) { }
        /// <summary>
        /// Nothing in this class raises this event.
        /// </summary>
        public event EventHandler<ContactEventArgs> IdentifierChanged;
    }

}
