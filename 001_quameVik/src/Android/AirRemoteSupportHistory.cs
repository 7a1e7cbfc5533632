using System.Web.Script.Serialization;

namespace quameVik.Android
{
    /// <summary>
    /// Plain holder for a remote support entry: a code with two remark strings, stored as given.
    /// </summary>
    public class AirRemoteSupportHistory
    {
            public string Code;
            public string Remark;
            public string RemarkEx;
            public AirRemoteSupportHistory(string strCode, string strRemark, string strRemarkEx)
            {
                Code = strCode;
                Remark = strRemark;
                RemarkEx = strRemarkEx;
            }
    }

}
