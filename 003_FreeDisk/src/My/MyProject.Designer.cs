namespace FreeDisk.My
{
    /// <summary>
    /// The My namespace's entry point; the plugin uses only its Computer.
    /// </summary>
    internal static class MyProject
    {
        internal static MyComputer Computer { get; } = new MyComputer();
    }
}
