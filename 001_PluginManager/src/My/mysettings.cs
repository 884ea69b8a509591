namespace PluginManager.My
{
    /// <summary>
    /// The plugin's settings; it keeps none of its own, only the shared default instance.
    /// </summary>
    internal sealed class MySettings : global::System.Configuration.ApplicationSettingsBase
    {
        internal static MySettings Default { get; } = (MySettings)Synchronized(new MySettings());
    }
}
