using System;
using QuartzTypeLib;
using Garleza.Utilities;
using System.IO;

namespace Garleza.MediaIndexing
{
	/// <summary>
	/// Provides indexes, stored in a media file.
	/// Index can be stored in a media file along with media data. It can be obtained with this class.
	/// </summary>
	internal abstract class FileIndexReader
	{
		/// <summary>
		/// Releases the native reader interfaces; IndexReader.Dispose calls it once.
		/// </summary>
		public abstract void Dispose();

		#region Interface Implementations

		/// <summary>
		/// Gets or sets name of the file, which stores index.
		/// </summary>
		public abstract string IndexFileName {get;set;}

		/// <summary>
		/// Gets version of Index File Reader interface.
		/// </summary>
		public abstract long Version{get;}

		/// <summary>
		/// Gets name of the media file.
		/// </summary>
		public abstract string MediaFileName {get;}

		/// <summary>
		/// Gets 4-char code of the media file.
		/// </summary>
		public abstract string MediaFileTypeCode {get;}

		/// <summary>
		/// Gets number of indexes available in the file.
		/// </summary>
		public abstract long IndexesCount {get;}

		/// <summary>
		/// Gets interface to the index of media stream.
		/// </summary>
		/// <param name="number">Index of the media stream in a file.</param>
		/// <returns>Interface pointer</returns>
		public abstract MediaIndex GetMediaIndex(long number);
		#endregion
	}

}
