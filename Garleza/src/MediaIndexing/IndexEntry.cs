namespace Garleza.MediaIndexing
{
	/// <summary>
	/// Kind of the place an index entry points at: the start code found there.
	/// </summary>
	public enum IndexEntryType
	{
		/// <summary>
		/// Picture start code (0x00)
		/// </summary>
		Picture = 0x00,
		/// <summary>
		/// Sequence header start code (0xB3)
		/// </summary>
		SequenceHeader = 0xB3,
		/// <summary>
		/// Group of pictures start code (0xB8)
		/// </summary>
		GroupOfPictures = 0xB8
	}

	/// <summary>
	/// An entry of a media index: a position in the media file and what stands there.
	/// </summary>
	public class IndexEntry
	{
		/// <summary>
		/// Creates an entry.
		/// </summary>
		public IndexEntry(long position, IndexEntryType type)
		{
			Position = position;
			Type = type;
		}

		/// <summary>
		/// Gets the byte position of the entry in the media file.
		/// </summary>
		public long Position { get; private set; }

		/// <summary>
		/// Gets the kind of the entry.
		/// </summary>
		public IndexEntryType Type { get; private set; }
	}
}
