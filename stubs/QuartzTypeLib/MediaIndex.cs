// Stand-in for the host's media index reader component. It is a small real one: it builds the
// indexes from the media file itself; for an MPEG video stream, the byte positions of its
// sequence header, GOP and picture start codes. See Host.cs.
using System;
using System.Collections.Generic;
using System.IO;

namespace QuartzTypeLib
{
	/// <summary>The index reader of a media file.</summary>
	public sealed class IndexReaderHost : HostObject
	{
		/// <summary>The media file.</summary>
		public readonly string MediaFileName;
		/// <summary>The file the indexes are read from; the media file itself unless set.</summary>
		private string indexFileName;
		/// <summary>The indexes found.</summary>
		public readonly List<MediaIndexHost> Indexes = new List<MediaIndexHost>();
		/// <summary>The 4-character code of the media file: "MPGS" for a program stream, "MPGV" for a video stream, "    " for neither.</summary>
		public string TypeCode = "    ";

		/// <summary>Opens a media file and reads its indexes.</summary>
		public IndexReaderHost(string mediaFileName)
		{
			MediaFileName = mediaFileName;
			IndexFileName = mediaFileName;
		}

		/// <summary>The file the indexes are read from; setting it reads them again, but for locked indexes.</summary>
		public string IndexFileName
		{
			get { return indexFileName; }
			set
			{
				byte[] data = File.ReadAllBytes(value);
				indexFileName = value;
				if(Indexes.Exists(i => i.Locked))
				{
					return;
				}
				Indexes.Clear();
				MediaIndexHost video = new MediaIndexHost();
				for(int i = 0; i + 3 < data.Length; ++i)
				{
					if(data[i] == 0 && data[i + 1] == 0 && data[i + 2] == 1)
					{
						byte code = data[i + 3];
						if(i == 0)
						{
							TypeCode = code == 0xBA ? "MPGS" : code == 0xB3 ? "MPGV" : TypeCode;
						}
						if(code == 0xB3 || code == 0xB8 || code == 0x00)
						{
							video.Entries.Add(new KeyValuePair<long, int>(i, code));
						}
					}
				}
				if(video.Entries.Count > 0)
				{
					Indexes.Add(video);
				}
			}
		}
	}

	/// <summary>The index of one stream: its entries, each a byte position and a start code.</summary>
	public sealed class MediaIndexHost : HostObject
	{
		/// <summary>The id of the entry structure.</summary>
		public static readonly Guid EntryStruct = new Guid("EB017A63-7DAC-4D7F-B2F9-59F683BEA36D");
		/// <summary>The entries: byte position in the file and start code (0xB3 sequence, 0xB8 GOP, 0x00 picture).</summary>
		public readonly List<KeyValuePair<long, int>> Entries = new List<KeyValuePair<long, int>>();
		/// <summary>Whether the entries are kept when the reader reads again.</summary>
		public bool Locked;
	}
}
