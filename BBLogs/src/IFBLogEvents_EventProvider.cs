/*
 * Under a lock on the provider, unadvises each stored sink's cookie if a connection point exists,
 * then clears both references so a repeat call unadvises nothing.
 */
namespace BBLogs
{
	internal sealed partial class IFBLogEvents_EventProvider
	{
		/// <summary>Unadvises every sink still connected (Dispose calls it).</summary>
		void UnadviseAll()
		{
			lock (this)
			{
				if (this.m_ConnectionPoint != null)
					foreach (IFBLogEvents_SinkHelper sink in this.m_aEventSinkHelpers)
						this.m_ConnectionPoint.Unadvise(sink.m_dwCookie);
				this.m_ConnectionPoint = null;
				this.m_aEventSinkHelpers = null;
			}
		}
	}
}
