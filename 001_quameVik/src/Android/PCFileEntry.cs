/*
 * PCFileEntry is an AndroidFileEntry that overrides the FullPath getter.
 */
using ICSharpCode.SharpZipLib.Core;
using NLog;
namespace quameVik.Android
{
    public class PCFileEntry:AndroidFileEntry
    {
        public override string FullPath { get { return default; } }
    }
}
