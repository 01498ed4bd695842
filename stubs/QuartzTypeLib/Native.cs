// Stand-in for the host's native interfaces. Each is a struct at a native block that holds a
// GCHandle to the stand-in object behind it (HostObject), so the library can hold raw interface
// pointers as it does with the real runtime; the same object always has the same address while
// it is referenced. They stand in the global namespace, as in the native headers. See Host.cs.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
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
	public FilterGraph Object { get { return (FilterGraph) HostObject.FromHandle(handle); } }

	/// <summary>Creates a graph manager.</summary>
	public static IGraphBuilder* Create() { return HostObject.Ptr<IGraphBuilder>(new FilterGraph()); }
	/// <summary>Adds a reference.</summary>
	public void AddRef() { Object.AddRef(); }
	/// <summary>Releases a reference.</summary>
	public int Release() { return Object.Release(); }
	/// <summary>Adds a filter under a name.</summary>
	public int AddFilter(IBaseFilter* filter, string name) { return Object.AddFilter(filter->Object, name); }
	/// <summary>Removes a filter.</summary>
	public int RemoveFilter(IBaseFilter* filter) { return Object.RemoveFilter(filter->Object); }
	/// <summary>Number of filters.</summary>
	public int FilterCount() { return Object.Filters.Count; }
	/// <summary>A filter, with a new reference.</summary>
	public IBaseFilter* GetFilter(int i) { return HostObject.Ptr<IBaseFilter>(Object.Filters[i]); }
	/// <summary>The filter of a name.</summary>
	public int FindFilterByName(string name, out IBaseFilter* filter)
	{
		filter = HostObject.Ptr<IBaseFilter>(Object.Find(name));
		return filter == null ? ParamTable.E_INVALIDARG : 0;
	}
	/// <summary>Adds a file source for a file.</summary>
	public int AddSourceFilter(string fileName, string name, out IBaseFilter* filter)
	{
		filter = null;
		try
		{
			filter = HostObject.Ptr<IBaseFilter>(Object.AddSourceFilter(fileName, name));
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
		return Object.ConnectDirect(output->Object, input->Object, mt) ? 0 : ParamTable.E_INVALIDARG;
	}
	/// <summary>Links two pins, through other filters where needed.</summary>
	public int Connect(IPin* output, IPin* input) { return Object.Connect(output->Object, input->Object) ? 0 : ParamTable.E_INVALIDARG; }
	/// <summary>Renders an output pin.</summary>
	public int Render(IPin* output) { return Object.Render(output->Object) ? 0 : ParamTable.E_INVALIDARG; }
	/// <summary>Unlinks a pin from its peer.</summary>
	public int Disconnect(IPin* pin) { return Object.Disconnect(pin->Object); }
	/// <summary>The media control automation interface.</summary>
	public IMediaControl MediaControl { get { return Object; } }
	/// <summary>Uses the reference clock, or none.</summary>
	public int SetSyncSource(bool useClock) { Object.SetSyncSource(useClock); return 0; }
	/// <summary>Whether the graph completed (evCode 1, EC_COMPLETE).</summary>
	public int WaitForCompletion(int msTimeout, out int evCode)
	{
		evCode = Object.IsComplete ? 1 : 0;
		return evCode == 1 ? 0 : 1;
	}
	/// <summary>The graph's seeking interface.</summary>
	public IMediaSeeking* QueryMediaSeeking() { return HostObject.Ptr<IMediaSeeking>(Object); }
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

/// <summary>A video renderer's video properties.</summary>
public unsafe struct IBasicVideo
{
	/// <summary>Handle of the object behind the pointer.</summary>
	private IntPtr handle;
	/// <summary>The object behind the pointer.</summary>
	private VideoRendererFilter Object { get { return (VideoRendererFilter) HostObject.FromHandle(handle); } }

	/// <summary>The renderer's video properties; null for a filter that is no video renderer.</summary>
	public static IBasicVideo* Query(IBaseFilter* filter)
	{
		return HostObject.Ptr<IBasicVideo>(filter->Object as VideoRendererFilter);
	}
	/// <summary>Releases a reference.</summary>
	public int Release() { return Object.Release(); }
	/// <summary>The native video size.</summary>
	public Size GetVideoSize() { return Object.VideoSize; }
	/// <summary>The source rectangle.</summary>
	public Rectangle GetSourcePosition() { return Object.Source ?? new Rectangle(Point.Empty, Object.VideoSize); }
	/// <summary>Sets the source rectangle.</summary>
	public int SetSourcePosition(Rectangle rect) { Object.Source = rect; return 0; }
	/// <summary>Restores the default source rectangle: the whole picture.</summary>
	public int SetDefaultSourcePosition() { Object.Source = null; return 0; }
	/// <summary>Whether the default source rectangle is used.</summary>
	public bool IsUsingDefaultSource() { return Object.Source == null; }
	/// <summary>The destination rectangle.</summary>
	public Rectangle GetDestinationPosition() { return Object.Destination ?? new Rectangle(Point.Empty, Object.Window.ClientSize); }
	/// <summary>Sets the destination rectangle.</summary>
	public int SetDestinationPosition(Rectangle rect) { Object.Destination = rect; return 0; }
	/// <summary>Restores the default destination rectangle: the whole window.</summary>
	public int SetDefaultDestinationPosition() { Object.Destination = null; return 0; }
	/// <summary>Whether the default destination rectangle is used.</summary>
	public bool IsUsingDefaultDestination() { return Object.Destination == null; }
	/// <summary>Bits per second of the stream: one sample a frame.</summary>
	public long GetBitRate() { return Object.VideoSize.IsEmpty ? 0 : 8L * FileSourceFilter.SampleSize * 10000000 / FileSourceFilter.SampleTime; }
	/// <summary>Bit error rate: nothing is lost here.</summary>
	public long GetBitErrorRate() { return 0; }
	/// <summary>Average time per frame in seconds, from the stream's frame rate.</summary>
	public double GetAvgTimePerFrame() { return FileSourceFilter.SampleTime / 10000000.0; }
	/// <summary>Writes the current picture, a blank frame of the video size, to an image file.</summary>
	public int SaveCurrentImage(string fileName)
	{
		Size size = Object.VideoSize;
		if(size.IsEmpty)
		{
			return ParamTable.E_INVALIDARG;
		}
		using(Bitmap frame = new Bitmap(size.Width, size.Height))
		{
			frame.Save(fileName, ImageFormat.Bmp);
		}
		return 0;
	}
	/// <summary>Palette entries (red, green, blue, flags) of a grey ramp of 256 levels.</summary>
	public byte[][] GetVideoPaletteEntries(long start, long count)
	{
		List<byte[]> entries = new List<byte[]>();
		for(long i = start; i < start + count && i < 256; ++i)
		{
			entries.Add(new byte[] {(byte) i, (byte) i, (byte) i, 0});
		}
		return entries.ToArray();
	}
}

/// <summary>A video renderer's window.</summary>
public unsafe struct IVideoWindow
{
	/// <summary>Handle of the object behind the pointer.</summary>
	private IntPtr handle;
	/// <summary>The object behind the pointer.</summary>
	private VideoRendererFilter Host { get { return (VideoRendererFilter) HostObject.FromHandle(handle); } }

	/// <summary>The renderer's window; null for a filter that is no video renderer.</summary>
	public static IVideoWindow* Query(IBaseFilter* filter)
	{
		return HostObject.Ptr<IVideoWindow>(filter->Object as VideoRendererFilter);
	}
	/// <summary>Releases a reference.</summary>
	public int Release() { return Host.Release(); }
	/// <summary>Puts the window in its owner's place (IntPtr.Zero takes it out).</summary>
	public int put_Owner(IntPtr owner) { Host.SetOwner(owner); return 0; }
	/// <summary>Places the window in its owner.</summary>
	public int SetWindowPosition(int left, int top, int width, int height)
	{
		Host.Window.Bounds = new System.Drawing.Rectangle(left, top, width, height);
		return 0;
	}
}

/// <summary>The graph viewer component.</summary>
public unsafe struct IElGView
{
	/// <summary>Handle of the object behind the pointer.</summary>
	private IntPtr handle;
	/// <summary>The object behind the pointer.</summary>
	private GraphViewerHost Host { get { return (GraphViewerHost) HostObject.FromHandle(handle); } }

	/// <summary>Makes the component by class id; null where it is not registered.</summary>
	public static IElGView* Create(Guid clsid)
	{
		return clsid == GraphViewerHost.ClassId ? HostObject.Ptr<IElGView>(new GraphViewerHost()) : null;
	}
	/// <summary>Makes the component from its file; null where the file is missing or cannot load here.</summary>
	public static IElGView* LoadFromFile(string fileName)
	{
		return Registry.IsHostFile(fileName) ? Create(GraphViewerHost.ClassId) : null;
	}
	/// <summary>Releases a reference; the last one closes the window.</summary>
	public int Release()
	{
		GraphViewerHost host = Host;
		int refs = host.Release();
		if(refs == 0)
		{
			host.Close();
		}
		return refs;
	}
	/// <summary>Shows a graph in a window owned by the given window.</summary>
	public int Build(IGraphBuilder* graph, IntPtr owner, int mode) { Host.Build(graph->Object, owner, mode); return 0; }
	/// <summary>Shows the graph as it is now.</summary>
	public int Update() { Host.Update(); return 0; }
}

/// <summary>The media index reader of a file.</summary>
public unsafe struct IMIxReader
{
	/// <summary>Handle of the object behind the pointer.</summary>
	private IntPtr handle;
	/// <summary>The object behind the pointer.</summary>
	internal IndexReaderHost Host { get { return (IndexReaderHost) HostObject.FromHandle(handle); } }

	/// <summary>Opens the indexes of a media file; null where the file cannot be read.</summary>
	public static IMIxReader* Open(string mediaFileName)
	{
		try
		{
			return HostObject.Ptr<IMIxReader>(new IndexReaderHost(mediaFileName));
		}
		catch(Exception)
		{
			return null;
		}
	}
	/// <summary>The later version of the interface.</summary>
	public IMIxReader2* QueryReader2() { return HostObject.Ptr<IMIxReader2>(Host); }
	/// <summary>Releases a reference.</summary>
	public int Release() { return Host.Release(); }
	/// <summary>The media file.</summary>
	public string GetMediaFileName() { return Host.MediaFileName; }
	/// <summary>The 4-character code of the media file.</summary>
	public string GetMediaFileTypeCode() { return Host.TypeCode; }
	/// <summary>Number of indexes.</summary>
	public int GetIndexesCount() { return Host.Indexes.Count; }
	/// <summary>An index, with a new reference; null past the last.</summary>
	public IMediaIndex* GetMediaIndex(long number)
	{
		return number < 0 || number >= Host.Indexes.Count ? null : HostObject.Ptr<IMediaIndex>(Host.Indexes[(int) number]);
	}
}

/// <summary>The later version of the media index reader.</summary>
public unsafe struct IMIxReader2
{
	/// <summary>Handle of the object behind the pointer.</summary>
	private IntPtr handle;
	/// <summary>The object behind the pointer.</summary>
	private IndexReaderHost Host { get { return (IndexReaderHost) HostObject.FromHandle(handle); } }

	/// <summary>Releases a reference.</summary>
	public int Release() { return Host.Release(); }
	/// <summary>Version of the interface.</summary>
	public int GetVersion() { return 2; }
	/// <summary>The file the indexes are read from.</summary>
	public string GetIndexFileName() { return Host.IndexFileName; }
	/// <summary>Reads the indexes from another file.</summary>
	public int SetIndexFileName(string fileName)
	{
		try
		{
			Host.IndexFileName = fileName;
			return 0;
		}
		catch(Exception)
		{
			return ParamTable.E_INVALIDARG;
		}
	}
}

/// <summary>The index of one stream.</summary>
public unsafe struct IMediaIndex
{
	/// <summary>Handle of the object behind the pointer.</summary>
	private IntPtr handle;
	/// <summary>The object behind the pointer.</summary>
	private MediaIndexHost Host { get { return (MediaIndexHost) HostObject.FromHandle(handle); } }

	/// <summary>Releases a reference.</summary>
	public int Release() { return Host.Release(); }
	/// <summary>Locks or unlocks the entries.</summary>
	public int Lock(bool locked) { Host.Locked = locked; return 0; }
	/// <summary>Version of the interface.</summary>
	public int GetVersion() { return 1; }
	/// <summary>4-character code of the index: "MPEG" for an MPEG video stream.</summary>
	public string GetIndexTypeCode() { return "MPEG"; }
	/// <summary>Id of the entry structure.</summary>
	public Guid GetEntryStructGuid() { return MediaIndexHost.EntryStruct; }
	/// <summary>The stream id: 0xE0, the first MPEG video stream.</summary>
	public int GetStreamId() { return 0xE0; }
	/// <summary>The program number: -1, not set for a video stream.</summary>
	public int GetProgramNumber() { return -1; }
	/// <summary>The PID: -1, not set for a video stream.</summary>
	public int GetPID() { return -1; }
	/// <summary>The substream id: -1, not set for a video stream.</summary>
	public int GetSubStreamId() { return -1; }
	/// <summary>Number of entries.</summary>
	public long GetEntriesCount() { return Host.Entries.Count; }
	/// <summary>An entry: its byte position and its start code.</summary>
	public int GetEntry(long number, out long position, out int code)
	{
		position = Host.Entries[(int) number].Key;
		code = Host.Entries[(int) number].Value;
		return 0;
	}
}
