// Stand-in for the host's native interfaces. Each is a struct at a native block that holds a
// GCHandle to the stand-in object behind it (HostObject), so the library can hold raw interface
// pointers as it does with the real runtime; the same object always has the same address while
// it is referenced. They stand in the global namespace, as in the native headers. See Host.cs.
using System;
using System.Collections.Generic;
using QuartzTypeLib;

/// <summary>Pin direction.</summary>
public enum PIN_DIRECTION
{
	/// <summary>Input pin.</summary>
	PINDIR_INPUT = 0,
	/// <summary>Output pin.</summary>
	PINDIR_OUTPUT = 1
}

/// <summary>A media type: major type and subtype.</summary>
public struct AM_MEDIA_TYPE
{
	/// <summary>Major type (video, audio, stream).</summary>
	public Guid majortype;
	/// <summary>Subtype (the coding).</summary>
	public Guid subtype;
}

/// <summary>The graph manager's interface (graph building, media filter, media event).</summary>
public unsafe struct IGraphBuilder
{
	/// <summary>Handle of the object behind the pointer.</summary>
	private IntPtr handle;
	/// <summary>The object behind the pointer.</summary>
	private FilterGraph Host { get { return (FilterGraph) HostObject.FromHandle(handle); } }
	/// <summary>The object behind the pointer.</summary>
	public FilterGraph Object { get { return Host; } }

	/// <summary>Creates a graph manager.</summary>
	public static IGraphBuilder* Create() { return HostObject.Ptr<IGraphBuilder>(new FilterGraph()); }
	/// <summary>Adds a reference.</summary>
	public void AddRef() { Host.AddRef(); }
	/// <summary>Releases a reference.</summary>
	public int Release() { return Host.Release(); }
	/// <summary>Adds a filter under a name.</summary>
	public int AddFilter(IBaseFilter* filter, string name) { return Host.AddFilter(filter->Object, name); }
	/// <summary>Removes a filter.</summary>
	public int RemoveFilter(IBaseFilter* filter) { return Host.RemoveFilter(filter->Object); }
	/// <summary>Number of filters.</summary>
	public int FilterCount() { return Host.Filters.Count; }
	/// <summary>A filter, with a new reference.</summary>
	public IBaseFilter* GetFilter(int i) { return HostObject.Ptr<IBaseFilter>(Host.Filters[i]); }
	/// <summary>The filter of a name.</summary>
	public int FindFilterByName(string name, out IBaseFilter* filter)
	{
		filter = HostObject.Ptr<IBaseFilter>(Host.Find(name));
		return filter == null ? ParamTable.E_INVALIDARG : 0;
	}
	/// <summary>Adds a file source for a file.</summary>
	public int AddSourceFilter(string fileName, string name, out IBaseFilter* filter)
	{
		filter = null;
		try
		{
			filter = HostObject.Ptr<IBaseFilter>(Host.AddSourceFilter(fileName, name));
			return 0;
		}
		catch(Exception)
		{
			return ParamTable.E_INVALIDARG;
		}
	}
	/// <summary>Links two pins directly, with a media type or any.</summary>
	public int ConnectDirect(IPin* output, IPin* input, AM_MEDIA_TYPE* type)
	{
		AM_MEDIA_TYPE? mt = null;
		if(type != null)
		{
			mt = *type;
		}
		return Host.ConnectDirect(output->Object, input->Object, mt) ? 0 : ParamTable.E_INVALIDARG;
	}
	/// <summary>Links two pins, through other filters where needed.</summary>
	public int Connect(IPin* output, IPin* input) { return Host.Connect(output->Object, input->Object) ? 0 : ParamTable.E_INVALIDARG; }
	/// <summary>Renders an output pin.</summary>
	public int Render(IPin* output) { return Host.Render(output->Object) ? 0 : ParamTable.E_INVALIDARG; }
	/// <summary>Unlinks a pin from its peer.</summary>
	public int Disconnect(IPin* pin) { return Host.Disconnect(pin->Object); }
	/// <summary>The media control automation interface.</summary>
	public IMediaControl MediaControl { get { return Host; } }
	/// <summary>Uses the reference clock, or none.</summary>
	public int SetSyncSource(bool useClock) { Host.SetSyncSource(useClock); return 0; }
	/// <summary>Whether the graph completed (evCode 1, EC_COMPLETE).</summary>
	public int WaitForCompletion(int msTimeout, out int evCode)
	{
		evCode = Host.IsComplete ? 1 : 0;
		return evCode == 1 ? 0 : 1;
	}
	/// <summary>The graph's seeking interface.</summary>
	public IMediaSeeking* QueryMediaSeeking() { return HostObject.Ptr<IMediaSeeking>(Host); }
}

/// <summary>Seeking in a graph.</summary>
public unsafe struct IMediaSeeking
{
	/// <summary>Handle of the object behind the pointer.</summary>
	private IntPtr handle;
	/// <summary>The object behind the pointer.</summary>
	private FilterGraph Host { get { return (FilterGraph) HostObject.FromHandle(handle); } }

	/// <summary>Releases a reference.</summary>
	public int Release() { return Host.Release(); }
	/// <summary>The duration.</summary>
	public long GetDuration() { return Host.Duration; }
	/// <summary>The current position.</summary>
	public long GetCurrentPosition() { return Host.CurrentPosition; }
	/// <summary>The stop position.</summary>
	public long GetStopPosition() { return Host.StopPosition; }
	/// <summary>Sets the current and the stop position; a null pointer leaves that one.</summary>
	public int SetPositions(long* current, long* stop)
	{
		if(stop != null)
		{
			Host.StopPosition = *stop;
		}
		if(current != null)
		{
			Host.CurrentPosition = *current;
		}
		return 0;
	}
	/// <summary>The rate.</summary>
	public double GetRate() { return Host.Rate; }
	/// <summary>Sets the rate.</summary>
	public int SetRate(double rate) { Host.Rate = rate; return 0; }
}

/// <summary>A filter.</summary>
public unsafe struct IBaseFilter
{
	/// <summary>Handle of the object behind the pointer.</summary>
	private IntPtr handle;
	/// <summary>The object behind the pointer.</summary>
	public HostFilter Object { get { return (HostFilter) HostObject.FromHandle(handle); } }

	/// <summary>Makes a filter by class id; null where none is registered.</summary>
	public static IBaseFilter* Create(Guid clsid) { return HostObject.Ptr<IBaseFilter>(Registry.Create(clsid)); }
	/// <summary>Makes a filter of the class from a component file; null where it cannot load.</summary>
	public static IBaseFilter* LoadFromFile(string fileName, Guid clsid) { return HostObject.Ptr<IBaseFilter>(Registry.LoadFromFile(fileName, clsid)); }
	/// <summary>Adds a reference.</summary>
	public void AddRef() { Object.AddRef(); }
	/// <summary>Releases a reference.</summary>
	public int Release() { return Object.Release(); }
	/// <summary>The class id.</summary>
	public Guid GetClassID() { return Object.ClassId; }
	/// <summary>The name in the graph.</summary>
	public string QueryName() { return Object.Name; }
	/// <summary>Whether the filter is in that graph.</summary>
	public bool IsInGraph(IGraphBuilder* graph) { return graph != null && Object.Graph == graph->Object; }
	/// <summary>Number of pins.</summary>
	public int PinCount() { return Object.Pins.Count; }
	/// <summary>A pin, with a new reference.</summary>
	public IPin* GetPin(int i) { return HostObject.Ptr<IPin>(Object.Pins[i]); }
	/// <summary>The parameter interface.</summary>
	public IModuleConfig* QueryModuleConfig() { return HostObject.Ptr<IModuleConfig>(Object.Params); }
	/// <summary>Shows the filter's property page: a plain window of its parameters.</summary>
	public int ShowPropertyPage(IntPtr owner, string title) { Windows.ShowPropertyPage(Object, owner, title); return 0; }
	/// <summary>Sets the file the filter writes.</summary>
	public int SetFileName(string fileName) { Object.FileName = fileName; return 0; }
	/// <summary>The file the filter reads or writes.</summary>
	public string GetCurFile() { return Object.FileName; }
}

/// <summary>A pin.</summary>
public unsafe struct IPin
{
	/// <summary>Handle of the object behind the pointer.</summary>
	private IntPtr handle;
	/// <summary>The object behind the pointer.</summary>
	public HostPin Object { get { return (HostPin) HostObject.FromHandle(handle); } }

	/// <summary>Adds a reference.</summary>
	public void AddRef() { Object.AddRef(); }
	/// <summary>Releases a reference.</summary>
	public int Release() { return Object.Release(); }
	/// <summary>The connected pin, or null.</summary>
	public IPin* ConnectedTo() { return HostObject.Ptr<IPin>(Object.Peer); }
	/// <summary>The direction.</summary>
	public PIN_DIRECTION QueryDirection() { return Object.Direction; }
	/// <summary>The filter of the pin.</summary>
	public IBaseFilter* QueryFilter() { return HostObject.Ptr<IBaseFilter>(Object.Filter); }
	/// <summary>The pin's name.</summary>
	public string QueryId() { return Object.Name; }
	/// <summary>The media types: the connection's when connected, else those offered or accepted.</summary>
	public AM_MEDIA_TYPE[] EnumMediaTypes()
	{
		return Object.Peer != null ? new AM_MEDIA_TYPE[] {Object.ConnectionType} : Object.CurrentTypes;
	}
	/// <summary>Program number of a demultiplexer's output; 0 for none.</summary>
	public int ProgramNumber() { return Object.Program; }
}

/// <summary>A filter's parameters.</summary>
public unsafe struct IModuleConfig
{
	/// <summary>Handle of the object behind the pointer.</summary>
	private IntPtr handle;
	/// <summary>The object behind the pointer.</summary>
	private ParamTable Host { get { return (ParamTable) HostObject.FromHandle(handle); } }

	/// <summary>Adds a reference.</summary>
	public void AddRef() { Host.AddRef(); }
	/// <summary>Releases a reference.</summary>
	public int Release() { return Host.Release(); }
	/// <summary>Sets a value.</summary>
	public int SetValue(ref Guid id, object value) { return Host.SetValue(id, value); }
	/// <summary>Gets a value.</summary>
	public int GetValue(ref Guid id, out object value)
	{
		value = Host.Get(id);
		return value == null ? ParamTable.E_INVALIDARG : 0;
	}
	/// <summary>Applies what was set.</summary>
	public int CommitChanges() { return Host.CommitChanges(); }
	/// <summary>Restores the defaults.</summary>
	public int SetDefState() { return Host.SetDefaults(); }
	/// <summary>Values of a list parameter, or null.</summary>
	public object[] GetValues(ref Guid id)
	{
		Param p = Host.Find(id);
		return p == null ? null : p.Values;
	}
	/// <summary>Meaning of a value of a list parameter, or null.</summary>
	public string GetMeaning(ref Guid id, object value)
	{
		Param p = Host.Find(id);
		if(p == null || p.Values == null || value == null)
		{
			return null;
		}
		int i = Array.IndexOf(p.Values, Convert.ChangeType(value, p.Default.GetType()));
		return i < 0 ? null : p.Meanings[i];
	}
	/// <summary>Adds a listener.</summary>
	public int RegisterForNotifies(IModuleCallback callback) { return Host.Register(callback); }
	/// <summary>Removes a listener.</summary>
	public int UnregisterFromNotifies(IModuleCallback callback) { return Host.Unregister(callback); }
}
