// Stand-in for the host's registry of media components: the filters that the program and the
// library make by class id, each with its pins and parameter table. See Host.cs.
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;

namespace QuartzTypeLib
{
	/// <summary>The filters that can be made by class id.</summary>
	public static class Registry
	{
		/// <summary>A registered filter.</summary>
		public sealed class Template
		{
			/// <summary>The class id.</summary>
			public Guid ClassId;
			/// <summary>The name the filter has when intelligent connection adds it.</summary>
			public string Name;
			/// <summary>Whether intelligent connection and rendering may add it.</summary>
			public bool Intermediate;
			/// <summary>Makes the filter.</summary>
			public Func<HostFilter> Make;
		}

		#region Class ids

		/// <summary>The file source (File Source (Async.)).</summary>
		public static readonly Guid FileSource = new Guid("e436ebb5-524f-11ce-9f53-0020af0ba770");
		/// <summary>The MPEG multiplexer.</summary>
		public static readonly Guid MpegMultiplexer = new Guid("33750BFD-8865-47F9-A6E8-9B4D24487025");
		/// <summary>The multiplexer's stream type parameter.</summary>
		public static readonly Guid StreamType = new Guid("DF2E8444-F1FC-4E42-8345-D07925407B18");
		/// <summary>The multiplexer's initial time shift parameter.</summary>
		public static readonly Guid InitialShift = new Guid("5C518636-B66C-458B-8BAD-5B3D68EE26A4");

		#endregion

		/// <summary>The registered filters, in the order intelligent connection tries them.</summary>
		private static readonly List<Template> templates = new List<Template>();

		/// <summary>Registers the stand-in's filters.</summary>
		static Registry()
		{
			AM_MEDIA_TYPE stream = MediaTypes.Of(MediaTypes.Stream, Guid.Empty);
			AM_MEDIA_TYPE anyVideo = MediaTypes.Of(MediaTypes.Video, Guid.Empty);
			AM_MEDIA_TYPE anyAudio = MediaTypes.Of(MediaTypes.Audio, Guid.Empty);
			AM_MEDIA_TYPE mpeg2 = MediaTypes.Of(MediaTypes.Video, MediaTypes.Mpeg2Video);
			AM_MEDIA_TYPE h264 = MediaTypes.Of(MediaTypes.Video, MediaTypes.H264);
			AM_MEDIA_TYPE raw = MediaTypes.Of(MediaTypes.Video, MediaTypes.Yuy2);
			AM_MEDIA_TYPE pcm = MediaTypes.Of(MediaTypes.Audio, MediaTypes.Pcm);
			AM_MEDIA_TYPE mpa = MediaTypes.Of(MediaTypes.Audio, MediaTypes.MpegAudio);

			Add("9A79C4D0-84CC-46f3-824C-BC5793D5596C", "MP4 Demultiplexer", true, () => Demuxer(0, stream, mpeg2, mpa));
			Add("136dcbf5-3874-4b70-ae3e-15997d6334f7", "Pull Demultiplexer", true, () => Demuxer(1, stream, mpeg2, mpa));
			Add("BC4EB321-771F-4e9f-AF67-37C631ECA106", "MPEG-2 Video Decoder", true, () => new HostFilter().In(mpeg2).Out(raw));
			Add("5C122C6D-8FCC-46f9-AAB7-DCFB0841E04D", "AVC Video Decoder", true, () => new HostFilter().In(h264).Out(raw));
			Add("7EC22329-A916-4f81-9926-187C4350D317", "MPEG Audio Decoder", true, () => new HostFilter().In(mpa).Out(pcm));
			Add("109DF9EC-AEA3-47a3-97EA-DAAF57EC97F0", "AAC Decoder", true,
				() => new HostFilter().In(MediaTypes.Of(MediaTypes.Audio, MediaTypes.Aac)).Out(pcm));
			Add("70e102b0-5556-11ce-97c0-00aa0055595a", "Video Renderer", true, () => new VideoRendererFilter().In(raw));
			Add("79376820-07D0-11CF-A24D-0020AFD79767", "Default DirectSound Device", true, () => new HostFilter().In(pcm));
			Add("6bc1cffa-8fc1-4261-ac22-cfb4cc38db50", "Video Mixing Renderer 9", false, () => new VideoRendererFilter().In(raw));
			Add("cf2521a7-4029-4cc1-8c6e-f82bd82bb343", "Sink Filter", false, () => Configured(new SinkFilter().In(stream), SinkFilter.WriteMode, (short) 1));
			Add("D098F8A1-145E-4e45-87E4-8743AA1068BA", "Infinite Pin Tee Filter", false,
				() => new HostFilter {FollowsInput = true, GrowsOutputs = true}.In(MediaTypes.Of(Guid.Empty, Guid.Empty)).Out());
			Add("e09edec9-05e3-4aaa-9554-149f94c24780", "AVC Video Encoder", false, () => EncoderParams.Avc(Encoder(raw, h264)));
			Add("51A2EBA2-3219-4e37-9170-EE9B85C7E349", "MPEG-2 Video Encoder", false, () => EncoderParams.Mpeg2(Encoder(raw, mpeg2)));
			Add(MpegMultiplexer.ToString(), "MPEG Multiplexer", false,
				() => Configured(Configured(new HostFilter {GrowsInputs = true}.In(anyVideo, anyAudio).Out(MediaTypes.Of(MediaTypes.Stream, MediaTypes.Mpeg2Program)),
					StreamType, 0), InitialShift, 0));
			Add("0A7B5A5A-F491-4F16-BE1D-800B861483C9", "AAC Audio Encoder", false, () => Encoder(pcm, MediaTypes.Of(MediaTypes.Audio, MediaTypes.Aac)));
			Add("F023CDC3-B3B4-4DE2-B3A6-74A4A8B3BCCB", "AC3 Audio Encoder", false, () => Encoder(pcm, MediaTypes.Of(MediaTypes.Audio, MediaTypes.Ac3)));
			Add("4002A848-665A-43CF-87DE-4C837124A89E", "MPEG Audio Encoder", false, () => Encoder(pcm, mpa));
			Add("ED73C8D1-4110-4847-9CDA-206B97271185", "Lame MP3 Audio Encoder", false, () => Encoder(pcm, MediaTypes.Of(MediaTypes.Audio, MediaTypes.Mp3)));
			Add("96514562-C60B-4E10-9ED6-112E1EAF4CA8", "Subtitle Filter", false, () => new HostFilter().In(raw).Out(raw));
			Add("4A8F6296-2C1A-4E65-829A-7738867DE135", "Subtitle Filter (auto-loading)", false, () => new HostFilter().In(raw).Out(raw));
			Add("A73AB934-FCD8-4D1A-BC54-9EF040DE92CF", "Raw Video Converter", true, () => new HostFilter().In(raw).Out(raw));
		}

		/// <summary>Registers a filter.</summary>
		private static void Add(string clsid, string name, bool intermediate, Func<HostFilter> make)
		{
			Guid id = new Guid(clsid);
			templates.Add(new Template {ClassId = id, Name = name, Intermediate = intermediate,
				Make = () => { HostFilter f = make(); f.ClassId = id; f.Name = name; return f; }});
		}

		/// <summary>A demultiplexer with a video and an audio output of a program (0 for none).</summary>
		private static HostFilter Demuxer(int program, AM_MEDIA_TYPE input, AM_MEDIA_TYPE video, AM_MEDIA_TYPE audio)
		{
			return new HostFilter().In(input)
				.Pin(PIN_DIRECTION.PINDIR_OUTPUT, "Video", program, video)
				.Pin(PIN_DIRECTION.PINDIR_OUTPUT, "Audio", program, audio);
		}

		/// <summary>An encoder from one type to another.</summary>
		private static HostFilter Encoder(AM_MEDIA_TYPE input, AM_MEDIA_TYPE output)
		{
			HostFilter f = new EncoderFilter().In(input).Out(output);
			f.Params.Add(EncoderFilter.EncodedFrames, 0);
			return f;
		}

		/// <summary>Adds a parameter to a filter's table.</summary>
		private static HostFilter Configured(HostFilter f, Guid id, object defaultValue)
		{
			f.Params.Add(id, defaultValue);
			return f;
		}

		/// <summary>The filters intelligent connection may add.</summary>
		public static IEnumerable<Template> Intermediates
		{
			get { return templates.FindAll(t => t.Intermediate); }
		}

		/// <summary>Makes a filter by class id, or null where none is registered.</summary>
		public static HostFilter Create(Guid clsid)
		{
			Template t = templates.Find(x => x.ClassId == clsid);
			return t == null ? null : t.Make();
		}

		/// <summary>Whether a file is one of this host's component files (only the stand-in's own assembly is).</summary>
		public static bool IsHostFile(string fileName)
		{
			try
			{
				return File.Exists(fileName) && Assembly.LoadFrom(fileName) == typeof(Registry).Assembly;
			}
			catch(Exception)
			{
				return false;
			}
		}

		/// <summary>
		/// Makes a filter of the class from a component file: null where the file is missing or
		/// is not a component that this host can load (only the stand-in's own assembly is).
		/// </summary>
		public static HostFilter LoadFromFile(string fileName, Guid clsid)
		{
			return IsHostFile(fileName) ? Create(clsid) : null;
		}
	}
}
