/*
 * Handler signature that receives the sender and an object holding the integer error code.
 */
namespace AxBBFlashBackRecorder {
    public delegate void _IFBRecorderEvents_OnErrorEventHandler(object sender, _IFBRecorderEvents_OnErrorEvent e);
}
