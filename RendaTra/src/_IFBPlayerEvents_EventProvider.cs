namespace RendaTra
{
    using System;

    /// <summary>
    /// The event provider's other part: its add_/remove_ methods as the events of
    /// _IFBPlayerEvents_Event, and the UnadviseAll that Dispose calls.
    /// </summary>
    internal sealed partial class _IFBPlayerEvents_EventProvider
    {
        event _IFBPlayerEvents_OnLoadingEventHandler _IFBPlayerEvents_Event.OnLoading { add { add_OnLoading(value); } remove { remove_OnLoading(value); } }
        event _IFBPlayerEvents_OnPauseEventHandler _IFBPlayerEvents_Event.OnPause { add { add_OnPause(value); } remove { remove_OnPause(value); } }
        event _IFBPlayerEvents_OnFrameWithObjectEventHandler _IFBPlayerEvents_Event.OnFrameWithObject { add { add_OnFrameWithObject(value); } remove { remove_OnFrameWithObject(value); } }
        event _IFBPlayerEvents_OnCurrentFrameChangedEventHandler _IFBPlayerEvents_Event.OnCurrentFrameChanged { add { add_OnCurrentFrameChanged(value); } remove { remove_OnCurrentFrameChanged(value); } }

        /// <summary>
        /// Unadvises every sink still connected and forgets the connection point.
        /// </summary>
        private void UnadviseAll()
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) return;
                foreach (_IFBPlayerEvents_SinkHelper helper in m_aEventSinkHelpers)
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
    }
}
