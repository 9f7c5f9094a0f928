// Stand-in for Windows Forms' AxHost (ActiveX hosting), which Mono cannot do: a plain Control that
// creates the managed stand-in coclass whose [Guid] is the CLSID and attaches it to the wrapper.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

public class AxHost : System.Windows.Forms.Control, ISupportInitialize
{
	private readonly Guid clsid;
	private object instance;

	protected AxHost(string clsid)
	{
		this.clsid = new Guid(clsid);
	}

	/// <summary>
	/// In this stub OcxState is a plain property: a value set here is only kept and never applied
	/// to the object. In Windows Forms' AxHost the control's persisted state is loaded from it.
	/// </summary>
	[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
	public System.Windows.Forms.AxHost.State OcxState { get; set; }

	/// <summary>Virtual here as in Windows Forms' AxHost, so a wrapper can hand it to its object.</summary>
	public new virtual bool Enabled
	{
		get { return base.Enabled; }
		set { base.Enabled = value; }
	}

	public void BeginInit() { }

	public void EndInit()
	{
		CreateOcx();
	}

	private void CreateOcx()
	{
		if (instance != null)
			return;
		Type coclass = FindCoclass(GetType().Assembly);
		if (coclass == null)
			throw new COMException("Class not registered: " + clsid.ToString("B"));
		instance = Activator.CreateInstance(coclass);
		AttachInterfaces();
		CreateSink();
	}

	private Type FindCoclass(Assembly wrapper)
	{
		return wrapper.GetReferencedAssemblies().Where(a => !a.Name.StartsWith("System") && a.Name != "mscorlib")
			.Select(Assembly.Load).SelectMany(a => a.GetTypes())
			.FirstOrDefault(t => t.IsClass && !t.IsAbstract && t.GUID == clsid && t.IsDefined(typeof(GuidAttribute), false));
	}

	protected object GetOcx()
	{
		CreateOcx();
		return instance;
	}

	protected bool PropsValid()
	{
		return instance != null;
	}

	protected virtual void AttachInterfaces() { }
	protected virtual void CreateSink() { }
	protected virtual void DetachSink() { }

	protected override void Dispose(bool disposing)
	{
		if (disposing && instance != null)
		{
			DetachSink();
			(instance as IDisposable)?.Dispose();
			instance = null;
		}
		base.Dispose(disposing);
	}

	protected static Color GetColorFromOleColor(uint color)
	{
		return ColorTranslator.FromOle((int)color);
	}

	protected static uint GetOleColorFromColor(Color color)
	{
		return (uint)ColorTranslator.ToOle(color);
	}

	[AttributeUsage(AttributeTargets.Class)]
	public sealed class ClsidAttribute : Attribute
	{
		public ClsidAttribute(string clsid) { Value = clsid; }
		public string Value { get; }
	}

	public enum ActiveXInvokeKind { MethodInvoke, PropertyGet, PropertySet }

	public class InvalidActiveXStateException : Exception
	{
		public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
			: base("The ActiveX control is not in a state to call " + kind + " for " + name + ".") { }
	}

	/// <summary>Advises a sink on the source's connection point for the event interface.</summary>
	public class ConnectionPointCookie
	{
		private IConnectionPoint point;
		private int cookie;

		public ConnectionPointCookie(object source, object sink, Type eventInterface)
		{
			Guid iid = eventInterface.GUID;
			((IConnectionPointContainer)source).FindConnectionPoint(ref iid, out point);
			point.Advise(sink, out cookie);
		}

		public void Disconnect()
		{
			if (point == null)
				return;
			point.Unadvise(cookie);
			point = null;
		}
	}
}
