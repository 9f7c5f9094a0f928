namespace AxBBFlashBackRecorder {
    
    
    /// <summary>
    ///Added to facilitate mapping of arguments. Call by the event with update progress.
    ///</summary>
    public class _IFBRecorderEvents_CloseFilesProgressEvent {
        
        /// <summary>
        /// Copied unchanged from the recorder; nothing checks that current stays within overall.
        /// </summary>
        public int current;
        
        public int overall;
        
        public _IFBRecorderEvents_CloseFilesProgressEvent(int current, int overall) {
            this.current = current;
            this.overall = overall;
        }
    }
}
