namespace RendaTra
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The player coclass's interface: its methods and properties and its events.
    /// </summary>
    [Guid("EC58BAD0-5AA8-4DD1-AD48-1BE097563266"), CoClass(typeof(FBPlayerClass))]
    [ComImport]
    public interface FBPlayer : IFBPlayer, _IFBPlayerEvents_Event
    {
    }
}
