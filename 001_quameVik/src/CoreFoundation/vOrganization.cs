using System;
using System.Collections.Generic;

using System.Text;

namespace quameVik.CoreFoundation
{
	/// <summary>
	/// This class contains information about a organization.
	/// </summary>
    public class vOrganization : vItem
    {
        #region Members
        /// <summary>
        /// Company is the first field and department the second in the ';'-separated value.
        /// </summary>
        private string strCompany;
        private string strDeparment;
        #endregion

        #region Constructors
        /// <summary>
        /// This inherited constructor initializes a new instance of vOrganization class when the vCard parser parses an organization.
        /// </summary>
        /// <param name="name">It must be organization, but I don't want expose all inherited constructors.</param>
        /// <param name="parameters">Vard may store some other custom informartion, we hold them in a prarameters container.</param>
        /// <param name="value">The value of an organization.</param>
        /// <param name="isCustom">A custom vOrganization object(not from vCard).</param>
        internal vOrganization(string name, string parameters, string value, Boolean isCustom, Dictionary<string, string> dictExtend)
            : base(name, parameters, value, isCustom, dictExtend)
        {
        }

        /// <summary>
        /// This inherited constructor initializes a new instance of vOrganization class and set its information.
        /// </summary>
        /// <param name="company">The company string</param>
        /// <param name="department">The deparment string</param>
        public vOrganization(string company, string department)
            : base(company + COMMON_SEPERATION_CHAR + department)
        {
        }
        #endregion
        
        #region Methods
        /// <summary>
        /// Update members values if name related properties changed.
        /// </summary>
        internal void Update()
        {
            // Rebuilds the value as "company;department". For example, "Acme" and "Sales" give
            // "Acme;Sales", and a null department leaves a trailing ';'.
            StringBuilder strUpdated = new StringBuilder();
            strUpdated.Append(strCompany);
            strUpdated.Append(";");
            strUpdated.Append(strDeparment);
            // Writes to base.Value so the parts are not split again from the new string.
            base.Value = strUpdated.ToString();
        }

        /// <summary>
        /// Initialize names memebers if parser parse a Name line.
        /// </summary>
        /// <param name="value">The unified name string.</param>
        private void init(string value)
        {
            try
            {
                // Fields after the second are ignored. A value with no ';' gives a null
                // department.
                string[] strName = value.Split(';');
                this.strCompany = strName[0];
                this.strDeparment = strName.Length > 1 ? strName[1] : null;                
            }
            catch (Exception E)
            {
                // A null value throws on Split; the error is logged and the previous parts remain.
                LogHelper.LogError(E);
            }
        }
        #endregion

        #region Properties
        public string Company
        {
            get { return this.strCompany; }
            set { this.strCompany = value; }
        }

        public string Department
		{
            get
            {
                return this.strDeparment;
            }
            set
            {
                this.strDeparment = value;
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
                // Store the raw string first, then derive company and department from it.
                base.Value = value;
                this.init(value);  
            }
        }
        #endregion
	}
}
