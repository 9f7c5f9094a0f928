/*
 * Handler signature that receives the sender and the current and overall progress counts for
 * closing files.
 */
namespace AxBBFlashBackRecorder {
    public delegate void _IFBRecorderEvents_CloseFilesProgressEventHandler(object sender, _IFBRecorderEvents_CloseFilesProgressEvent e);
}
