using System.Runtime.InteropServices;

namespace quameVik.CoreFoundation
{
    /// <summary>The OLE structured-storage interface (ole32) that StgCreateDocfile/StgOpenStorage hand back; Windows only, no member is called.</summary>
    [ComImport]
    [Guid("0000000b-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IStorage
    {
    }
}
