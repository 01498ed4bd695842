// Stand-in for the DirectShow host runtime and the media components that the program loads.
// This machine has neither, so this library plays their plain part: filters with pins and media
// types, a graph manager that links and runs them, and parameter tables. Samples pass through
// every filter unchanged; no codec work is done and nothing of the video is drawn.
// This file holds the objects that the native interface pointers (Native.cs) point at.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;

namespace QuartzTypeLib
{
	#region Native blocks

	/// <summary>
	/// An object that native interface pointers can point at. While any reference is held, the
	/// object keeps one native block, so the same object always has the same address.
	/// </summary>
	public abstract class HostObject
	{
		/// <summary>The native block: one pointer-sized field holding a GCHandle to this object.</summary>
		private IntPtr block;
		/// <summary>References held on the block.</summary>
		private int refs;

		/// <summary>Adds a reference and returns the native block.</summary>
		public IntPtr AddRef()
		{
			lock(this)
			{
				if(block == IntPtr.Zero)
				{
					block = Marshal.AllocHGlobal(IntPtr.Size);
					Marshal.WriteIntPtr(block, GCHandle.ToIntPtr(GCHandle.Alloc(this)));
				}
				++refs;
				return block;
			}
		}

		/// <summary>Drops a reference; the last one frees the block.</summary>
		public int Release()
		{
			lock(this)
			{
				if(refs > 0 && --refs == 0)
				{
					GCHandle.FromIntPtr(Marshal.ReadIntPtr(block)).Free();
					Marshal.FreeHGlobal(block);
					block = IntPtr.Zero;
				}
				return refs;
			}
		}

		/// <summary>The object behind the handle stored in a native block.</summary>
		public static HostObject FromHandle(IntPtr handle)
		{
			return (HostObject) GCHandle.FromIntPtr(handle).Target;
		}

		/// <summary>A new reference to the object as a native interface pointer, or null.</summary>
		public static unsafe T* Ptr<T>(HostObject obj) where T : unmanaged
		{
			return obj == null ? null : (T*) obj.AddRef();
		}
	}

	#endregion

	#region Media types

	/// <summary>The public media type values of the host that the stand-in uses.</summary>
	public static class MediaTypes
	{
		/// <summary>MEDIATYPE_Stream: a byte stream read from a file.</summary>
		public static readonly Guid Stream = new Guid("e436eb83-524f-11ce-9f53-0020af0ba770");
		/// <summary>MEDIATYPE_Video.</summary>
		public static readonly Guid Video = new Guid("73646976-0000-0010-8000-00aa00389b71");
		/// <summary>MEDIATYPE_Audio.</summary>
		public static readonly Guid Audio = new Guid("73647561-0000-0010-8000-00aa00389b71");
		/// <summary>MEDIASUBTYPE_MPEG2_VIDEO.</summary>
		public static readonly Guid Mpeg2Video = new Guid("e06d8026-db46-11cf-b4d1-00805f6cbbea");
		/// <summary>MEDIASUBTYPE_H264.</summary>
		public static readonly Guid H264 = new Guid("34363248-0000-0010-8000-00aa00389b71");
		/// <summary>MEDIASUBTYPE_YUY2: uncompressed video.</summary>
		public static readonly Guid Yuy2 = new Guid("32595559-0000-0010-8000-00aa00389b71");
		/// <summary>MEDIASUBTYPE_PCM: uncompressed audio.</summary>
		public static readonly Guid Pcm = new Guid("00000001-0000-0010-8000-00aa00389b71");
		/// <summary>MEDIASUBTYPE_MPEG1AudioPayload.</summary>
		public static readonly Guid MpegAudio = new Guid("e436eb87-524f-11ce-9f53-0020af0ba770");
		/// <summary>AAC audio.</summary>
		public static readonly Guid Aac = new Guid("000000ff-0000-0010-8000-00aa00389b71");
		/// <summary>MEDIASUBTYPE_DOLBY_AC3.</summary>
		public static readonly Guid Ac3 = new Guid("e06d802c-db46-11cf-b4d1-00805f6cbbea");
		/// <summary>MP3 audio.</summary>
		public static readonly Guid Mp3 = new Guid("00000055-0000-0010-8000-00aa00389b71");
		/// <summary>MEDIASUBTYPE_MPEG2_PROGRAM: what the multiplexer writes.</summary>
		public static readonly Guid Mpeg2Program = new Guid("e06d8022-db46-11cf-b4d1-00805f6cbbea");

		/// <summary>A media type of a major type and a subtype.</summary>
		public static AM_MEDIA_TYPE Of(Guid major, Guid sub)
		{
			AM_MEDIA_TYPE mt;
			mt.majortype = major;
			mt.subtype = sub;
			return mt;
		}

		/// <summary>Whether an offered type fits an accepted one; an empty Guid accepts any value.</summary>
		public static bool Fits(AM_MEDIA_TYPE accepted, AM_MEDIA_TYPE offered)
		{
			return (accepted.majortype == Guid.Empty || accepted.majortype == offered.majortype)
				&& (accepted.subtype == Guid.Empty || accepted.subtype == offered.subtype);
		}
	}

	#endregion

	#region Pins and filters

	/// <summary>A unit of data passed from pin to pin.</summary>
	public sealed class Sample
	{
		/// <summary>The bytes, passed on unchanged.</summary>
		public byte[] Data;
		/// <summary>Start time in 100-nanosecond units.</summary>
		public long Time;
	}

	/// <summary>A pin of a stand-in filter.</summary>
	public sealed class HostPin : HostObject
	{
		/// <summary>The filter the pin belongs to.</summary>
		public readonly HostFilter Filter;
		/// <summary>Input or output.</summary>
		public readonly PIN_DIRECTION Direction;
		/// <summary>The pin's name.</summary>
		public readonly string Name;
		/// <summary>What an output pin offers, or what an input pin accepts.</summary>
		public readonly AM_MEDIA_TYPE[] Types;
		/// <summary>Program number of a demultiplexer's output pin; 0 for none.</summary>
		public readonly int Program;
		/// <summary>The connected pin, or null.</summary>
		public HostPin Peer;
		/// <summary>The media type of the connection.</summary>
		public AM_MEDIA_TYPE ConnectionType;

		/// <summary>Creates a pin of a filter.</summary>
		public HostPin(HostFilter filter, PIN_DIRECTION direction, string name, int program, params AM_MEDIA_TYPE[] types)
		{
			Filter = filter;
			Direction = direction;
			Name = name;
			Program = program;
			Types = types;
		}

		/// <summary>The types the pin offers or accepts now; a pass-through output follows its filter's input.</summary>
		public AM_MEDIA_TYPE[] CurrentTypes
		{
			get
			{
				if(Direction == PIN_DIRECTION.PINDIR_OUTPUT && Filter.FollowsInput)
				{
					HostPin input = Filter.Pins.Find(p => p.Direction == PIN_DIRECTION.PINDIR_INPUT && p.Peer != null);
					return input == null ? new AM_MEDIA_TYPE[0] : new AM_MEDIA_TYPE[] {input.ConnectionType};
				}
				return Types;
			}
		}

		/// <summary>Whether an input pin takes the type.</summary>
		public bool Accepts(AM_MEDIA_TYPE offered)
		{
			return Array.Exists(Types, t => MediaTypes.Fits(t, offered));
		}

		/// <summary>Passes a sample to the connected input pin.</summary>
		public void Deliver(Sample sample)
		{
			HostPin peer = Peer;
			if(peer != null)
			{
				peer.Filter.Receive(peer, sample);
			}
		}

		/// <summary>Passes the end of the stream to the connected input pin.</summary>
		public void DeliverEndOfStream()
		{
			HostPin peer = Peer;
			if(peer != null)
			{
				peer.Filter.EndOfStream(peer);
			}
		}
	}

	/// <summary>
	/// A stand-in filter: its pins, its parameters and its plain part of the data flow. By
	/// default every sample that reaches an input is passed on to each connected output.
	/// </summary>
	public class HostFilter : HostObject
	{
		/// <summary>The class id the filter was made from.</summary>
		public Guid ClassId;
		/// <summary>The name in its graph.</summary>
		public string Name;
		/// <summary>The graph that holds the filter, or null.</summary>
		public FilterGraph Graph;
		/// <summary>The pins, inputs and outputs.</summary>
		public readonly List<HostPin> Pins = new List<HostPin>();
		/// <summary>The parameter table.</summary>
		public readonly ParamTable Params = new ParamTable();
		/// <summary>Outputs offer the type of the connected input (a tee).</summary>
		public bool FollowsInput;
		/// <summary>A new free input pin appears when the last free one is connected.</summary>
		public bool GrowsInputs;
		/// <summary>A new free output pin appears when the last free one is connected.</summary>
		public bool GrowsOutputs;
		/// <summary>The file the filter reads or writes, where it has one.</summary>
		public string FileName;

		/// <summary>Adds a pin.</summary>
		public HostFilter Pin(PIN_DIRECTION direction, string name, int program, params AM_MEDIA_TYPE[] types)
		{
			Pins.Add(new HostPin(this, direction, name, program, types));
			return this;
		}

		/// <summary>Adds an input pin.</summary>
		public HostFilter In(params AM_MEDIA_TYPE[] types)
		{
			return Pin(PIN_DIRECTION.PINDIR_INPUT, "Input", 0, types);
		}

		/// <summary>Adds an output pin.</summary>
		public HostFilter Out(params AM_MEDIA_TYPE[] types)
		{
			return Pin(PIN_DIRECTION.PINDIR_OUTPUT, "Output", 0, types);
		}

		/// <summary>The pins of one direction.</summary>
		public List<HostPin> PinsOf(PIN_DIRECTION direction)
		{
			return Pins.FindAll(p => p.Direction == direction);
		}

		/// <summary>A sample reached an input pin.</summary>
		public virtual void Receive(HostPin input, Sample sample)
		{
			foreach(HostPin p in PinsOf(PIN_DIRECTION.PINDIR_OUTPUT))
			{
				p.Deliver(sample);
			}
		}

		/// <summary>The stream on an input pin has ended.</summary>
		public virtual void EndOfStream(HostPin input)
		{
			foreach(HostPin p in PinsOf(PIN_DIRECTION.PINDIR_OUTPUT))
			{
				p.DeliverEndOfStream();
			}
		}

		/// <summary>The graph leaves the stopped state.</summary>
		public virtual void Activate() {}

		/// <summary>The graph stops.</summary>
		public virtual void Deactivate() {}

		/// <summary>Whether pins of that direction grow.</summary>
		private bool Grows(PIN_DIRECTION direction)
		{
			return direction == PIN_DIRECTION.PINDIR_INPUT ? GrowsInputs : GrowsOutputs;
		}

		/// <summary>A pin of this filter was linked; growing filters add a free pin.</summary>
		public void Linked(HostPin pin)
		{
			if(Grows(pin.Direction) && PinsOf(pin.Direction).TrueForAll(p => p.Peer != null))
			{
				Pin(pin.Direction, (pin.Direction == PIN_DIRECTION.PINDIR_INPUT ? "Input " : "Output ")
					+ (PinsOf(pin.Direction).Count + 1), 0, pin.Types);
			}
		}

		/// <summary>A pin of this filter was unlinked; growing filters keep a single free pin.</summary>
		public void Unlinked(HostPin pin)
		{
			if(Grows(pin.Direction) && PinsOf(pin.Direction).FindAll(p => p.Peer == null).Count > 1)
			{
				Pins.Remove(pin);
			}
		}
	}

	/// <summary>The file source: reads its file in fixed-size samples at a fixed nominal frame rate.</summary>
	public sealed class FileSourceFilter : HostFilter
	{
		/// <summary>Bytes in one sample.</summary>
		public const int SampleSize = 4096;
		/// <summary>Time of one sample: one frame at 25 frames a second, in 100-nanosecond units.</summary>
		public const long SampleTime = 400000;

		/// <summary>Opens a file; it must exist.</summary>
		public FileSourceFilter(string fileName)
		{
			if(!File.Exists(fileName))
			{
				throw new FileNotFoundException("Cannot open source file.", fileName);
			}
			FileName = fileName;
			ClassId = Registry.FileSource;
			Pin(PIN_DIRECTION.PINDIR_OUTPUT, "Output", 0, MediaTypes.Of(MediaTypes.Stream, MediaTypes.Mpeg2Program));
		}

		/// <summary>Length of the file's stream: its size in samples, times the sample time.</summary>
		public long Duration
		{
			get { return (new FileInfo(FileName).Length + SampleSize - 1) / SampleSize * SampleTime; }
		}

		/// <summary>Reads the samples whose start time lies in [start, stop) and sends them on, then the end of the stream.</summary>
		public void Push(long start, long stop)
		{
			HostPin output = Pins[0];
			using(FileStream fs = new FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
			{
				long first = Math.Max(0, (start + SampleTime - 1) / SampleTime);
				long end = (Math.Min(stop, Duration) + SampleTime - 1) / SampleTime;
				fs.Seek(first * SampleSize, SeekOrigin.Begin);
				for(long i = first; i < end; ++i)
				{
					byte[] buffer = new byte[SampleSize];
					int read = fs.Read(buffer, 0, SampleSize);
					Array.Resize(ref buffer, read);
					output.Deliver(new Sample {Data = buffer, Time = i * SampleTime});
				}
			}
			output.DeliverEndOfStream();
		}
	}

	/// <summary>A video or audio encoder: counts the frames it passes and tells its listeners.</summary>
	public sealed class EncoderFilter : HostFilter
	{
		/// <summary>The parameter that holds the number of frames encoded since the graph left the stopped state.</summary>
		public static readonly Guid EncodedFrames = new Guid("1C914EB0-018E-4DE5-B2DF-285618A16750");

		/// <summary>Starts the count.</summary>
		public override void Activate()
		{
			Params.Set(EncodedFrames, 0);
		}

		/// <summary>Counts the frame, tells the listeners, and passes the sample on.</summary>
		public override void Receive(HostPin input, Sample sample)
		{
			Params.Set(EncodedFrames, Convert.ToInt32(Params.Get(EncodedFrames)) + 1);
			Params.Notify(EncodedFrames);
			base.Receive(input, sample);
		}
	}

	/// <summary>The sink: writes what reaches it to its file in its write mode.</summary>
	public sealed class SinkFilter : HostFilter
	{
		/// <summary>The write mode parameter: 0 writes nothing, 1 overwrites the file, 2 appends to it.</summary>
		public static readonly Guid WriteMode = new Guid("4CA841F8-9677-4d23-B0BC-D033BB96D8A4");
		/// <summary>The open file while the graph is active.</summary>
		private FileStream stream;

		/// <summary>Opens the file in the write mode.</summary>
		public override void Activate()
		{
			int mode = Convert.ToInt32(Params.Get(WriteMode));
			if(mode != 0 && !string.IsNullOrEmpty(FileName))
			{
				stream = new FileStream(FileName, mode == 2 ? FileMode.Append : FileMode.Create, FileAccess.Write, FileShare.ReadWrite);
			}
		}

		/// <summary>Writes the sample.</summary>
		public override void Receive(HostPin input, Sample sample)
		{
			if(stream != null)
			{
				stream.Write(sample.Data, 0, sample.Data.Length);
			}
		}

		/// <summary>Flushes what was written.</summary>
		public override void EndOfStream(HostPin input)
		{
			if(stream != null)
			{
				stream.Flush();
			}
		}

		/// <summary>Closes the file.</summary>
		public override void Deactivate()
		{
			if(stream != null)
			{
				stream.Dispose();
				stream = null;
			}
		}
	}

	#endregion
}
