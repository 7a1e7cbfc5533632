namespace quameVik.CoreFoundation
{
    /// <summary>Progress of an app installation (IInstallHelper.InstallEventHandler).</summary>
    public delegate void InstallEventHandlerEventHandler(object sender, InstallArgs e);
}
