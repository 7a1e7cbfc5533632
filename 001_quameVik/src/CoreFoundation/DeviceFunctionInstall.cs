using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    public abstract partial class DeviceFunction
    {
        /// <summary>Installs the package files on the device; the result maps each file to its error ("" when it installed). Each kind of device does it its own way.</summary>
        public abstract Dictionary<string, string> FuncInstallApplicationMulti(List<string> listPackageFiles);
    }
}
