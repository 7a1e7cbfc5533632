using System;
using System.Collections.Generic;


namespace quameVik.CoreFoundation
{
	/// <summary>
    /// This class contains information about notes.
    /// </summary>
    public class vNote : vItem
    {
        /// <summary>
        /// This inherited constructor initializes a new instance of vNote class when the vCard parser parses a note.
        /// </summary>
        /// <param name="name">It must be Note, but I don't want expose all inherited constructors.</param>
        /// <param name="parameters">Vard may store some other custom informartion, we hold them in a prarameters container.</param>
        /// <param name="value">The value of a note.</param>
        /// <param name="isCustom">A custom vNote object(not from vCard).</param>
        internal vNote(string name, string parameters, string value, Boolean isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        /// <summary>
        /// This inherited constructor initializes a new instance of vNote class and set its information.
        /// </summary>
        /// <param name="value">The value of a note.</param>
        internal vNote(string value)
            : base(value)
        {
        }

        /// <summary>
        /// This inherited constructor initializes a new instance of vNote class and set its information.
        /// </summary>
        /// <param name="value">The value of a note.</param>
        /// <param name="vcf">The parent object of this note.</param>
        public vNote(string value, vCard vcf)
            : this(value)
        {
        }

        /// <summary>
        /// In exchange server, if the value has substituent ';', then it must be exchanged to '\;'.
        /// </summary>
        /// <param name="value"></param>
        private void init(string value)
        {           
             
            //The following codes are for exchange server.
            if (value.Contains(";") == true)
            {
                //all items must be with format ';;;;;;' or ';;;;;'
                if (value.Split(';').Length > 5) 
                {

                }
                else
                {
                }
            }
        }
    }

    /// <summary>
    /// A custom collection to store all vNote objects, you can acces it by using [vCard - vCard.Notes]
    /// </summary>
    public class vNoteCollection : vCustomItemCollection<vNote>
    {
        /// <summary>
        /// Adds a new vNote object in the collection.
        /// </summary>
        /// <param name="value">Note string.</param>
        public void Add(string value)
        {
            // Uses the single-value constructor, so a note added here carries no label type.
            vNote item = new vNote(value);
            // Calls the inherited Add(vNote) overload.
            this.Add(item);
        }
    }


}
