namespace AxBBFlashBackRecorder {
    
    
    /// <summary>
    ///Added to facilitate mapping of arguments. Called by the event when an error occurs.
    ///</summary>
    public class _IFBRecorderEvents_OnErrorEvent {
        /// <summary>
        /// Passed through unchanged; this class gives the code no meaning.
        /// </summary>
        public int errorCode;
        
        public _IFBRecorderEvents_OnErrorEvent(int errorCode) {
            this.errorCode = errorCode;
        }
    }
}
