using System;
using QuartzTypeLib;
using Garleza.Utilities;
using Garleza.Helpers;

using System.IO;

namespace Garleza.MediaIndexing
{

	/// <summary>
	/// Provides indexes, stored in a media file.
	/// Index can be stored in a media file along with media data. It can be obtained with this class.
	/// </summary>
	public class IndexReader : IDisposable
	{
		/// <summary>
		/// Makes Dispose idempotent: a second call does not reach the inner reader again.
		/// </summary>
		private bool bDisposed = false;
		/// <summary>
		/// Every public member forwards to this inner reader; after Dispose those calls reach a
		/// released reader.
		/// </summary>
		private FileIndexReader indexReader;

		/// <summary>
		/// Opens the indexes of a media file.
		/// </summary>
		/// <param name="mediaFileName">Media file</param>
		/// <exception cref="FileNotFoundException">The file cannot be read.</exception>
		public IndexReader(string mediaFileName)
		{
			indexReader = new InternalFileIndexReader(mediaFileName);
		}

		/// <summary>
		/// Virtual so that subclasses can release more of their own and then call this one.
		/// </summary>
		public virtual void Dispose()
		{
			if(!bDisposed)
			{
				// Forwards to the inner reader and marks this wrapper as done, so it is not
				// released a second time.
				indexReader.Dispose();
				bDisposed = true;
			}
		}

		#region Interface Implementations

		/// <summary>
		/// Gets or sets name of the file, which stores index.
		/// </summary>
		public string IndexFileName 
		{
			get {return indexReader.IndexFileName;}
			set {indexReader.IndexFileName = value;}
		}

		/// <summary>
		/// Gets version of Index File Reader interface.
		/// </summary>
		public long Version
		{
			get {return indexReader.Version;}
		}

		/// <summary>
		/// Gets name of the media file.
		/// </summary>
		public string MediaFileName {get {return indexReader.MediaFileName;}}

		/// <summary>
		/// Gets 4-char code of the media file.
		/// </summary>
		public string MediaFileTypeCode {get {return indexReader.MediaFileTypeCode;}}

		/// <summary>
		/// Gets number of indexes available in the file.
		/// </summary>
		public long IndexesCount {get {return indexReader.IndexesCount;}}

		/// <summary>
		/// Gets interface to the index of media stream.
		/// </summary>
		/// <param name="number">Index of the media stream in a file.</param>
		/// <returns>Interface pointer</returns>
		public MediaIndex GetMediaIndex(long number)
		{
			// Number is the position of the stream in the file, counted within IndexesCount.
			return indexReader.GetMediaIndex(number);
		}
		#endregion

        /// <summary>
        /// Call the Finalizer from the function rather than wait for the GC to handle it.
        /// </summary>
        public void FinalizeNow()
        {
            // Tell the Garbage Collector not to call the Finalizer
            System.GC.SuppressFinalize(this);
            // Execute the Code for the Finalizer directly
            FinalizerRunner.Run(this);
        } 
	}

}
