namespace BBLogs
{
	/// <summary>The log as the samples hold it: its methods, its events and whether it is on.</summary>
	public interface FBLog : IFBLog, IFBLogEvents_Event
	{
		bool Enabled { get; set; }
	}
}
