/*
 * Groups Key, Bucket and UploadID as three public string fields, each null until assigned.
 */
using System.Windows.Forms;
using Microsoft.Win32;
using NLog;

namespace quameVik.Android
{
    public class S3MultplePartInitInfo
    {
        public string Key;
        public string Bucket;
        public string UploadID;
    }
}
