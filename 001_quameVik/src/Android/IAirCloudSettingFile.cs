using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>The cloud backup's settings file (implemented by AirCloudSettingFile).</summary>
    public interface IAirCloudSettingFile
    {
        AirCloudLTS GetLTS(out JsonObject joContents, string settingsFile);
        AirCloudBackupFileInfo GetLastFileInfo(string settingsFile);
        string GetAirCloudBackupPath(AirDevice dev);
    }
}
