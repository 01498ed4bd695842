// Stand-in for the parameter tables of the host's AVC and MPEG-2 video encoders. See Host.cs.
using System;
using System.Collections.Generic;

namespace QuartzTypeLib
{
	/// <summary>The parameters of the stand-in video encoders.</summary>
	public static class EncoderParams
	{
		/// <summary>The preset parameter of both video encoders.</summary>
		public static readonly Guid Preset = new Guid("9771BBE0-2CB6-45E2-A890-98FB7D3132D5");
		/// <summary>The frame rate the encoder reads from its source: the stand-in's nominal rate.</summary>
		public static readonly Guid SourceFrameRate = new Guid("EC5B6D4C-D260-4D7A-9B51-E5CC98AC6E7D");

		/// <summary>The AVC encoder's parameters.</summary>
		public static HostFilter Avc(HostFilter f)
		{
			f.Params.Add(Preset, 0, "Normal");
			f.Params.Add(SourceFrameRate, 10000000.0 / FileSourceFilter.SampleTime);
			return f;
		}

		/// <summary>The MPEG-2 encoder's parameters.</summary>
		public static HostFilter Mpeg2(HostFilter f)
		{
			f.Params.Add(Preset, 0, "Normal");
			f.Params.Add(SourceFrameRate, 10000000.0 / FileSourceFilter.SampleTime);
			return f;
		}
	}
}
