/*
 * A mutable result object for a management-registration operation. It holds a success flag, error
 * details, enrollment identifiers, permission flags and a log buffer that callers fill in and read
 * back.
 */
using System.Text;

namespace quameVik.Android
{
    public class MdmRegArgs
    {
        public bool Result;
        public MdmRegCode ErrorCode;
        public MdmErrorType ErrorType;
        public string ErrorMsg;
        public string UPN;
        public string DiscoveryServiceFullURL;
        public string EntDMID;
        public string MDMProviderName;
        public string EnrollmentID;
        public bool IsDeviceRegisteredWithManagement;
        public bool AllowManualMDMUnenrollment;
        public bool AllowManualMDMEnrollment;
        public bool NeedUnenrollment;
        /// <summary>
        /// Created in the constructor, so callers can append to it right away without a null check.
        /// </summary>
        public StringBuilder Log;

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public MdmRegArgs()
        {
            this.ErrorType = MdmErrorType.None;
            this.ErrorMsg = string.Empty;
            this.UPN = string.Empty;
            this.DiscoveryServiceFullURL = string.Empty;
            this.EntDMID = string.Empty;
            this.MDMProviderName = string.Empty;
            this.EnrollmentID = string.Empty;
            this.AllowManualMDMUnenrollment = true;
            this.AllowManualMDMEnrollment = true;
            this.Log = new StringBuilder();
        }
    }
}
