using System;
using QuartzTypeLib;
using Garleza.Helpers;

namespace Garleza.MediaIndexing
{
	/// <summary>
	/// Provides indexes, stored in a media file.
	/// Index can be stored in a media file along with media data. It can be obtained with this class.
	/// </summary>
	internal class InternalFileIndexReader : FileIndexReader
	{
        /// <summary>
        /// Guard so the native interfaces are released at most once.
        /// </summary>
        private bool bDisposed = false;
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

		/// <summary>
		/// Opens the indexes of a media file.
		/// </summary>
		/// <exception cref="System.IO.FileNotFoundException">The file cannot be read.</exception>
		unsafe public InternalFileIndexReader(string mediaFileName)
		{
			m_pMIxReader = IMIxReader.Open(mediaFileName);
			if(m_pMIxReader == null)
			{
				// Nothing was opened, so the finalizer has nothing to release.
				System.GC.SuppressFinalize(this);
				throw new System.IO.FileNotFoundException("Cannot read the media file.", mediaFileName);
			}
			m_pMIxReader2 = m_pMIxReader->QueryReader2();
		}

		/// <summary>
		/// Releases the native reader interfaces if Dispose has not.
		/// </summary>
		~InternalFileIndexReader()
		{
			Dispose();
		}

		#region Interface Implementations

		/// <summary>
		/// Releases both native reader interfaces, once.
		/// </summary>
		unsafe public override void Dispose()
		{
			if(!bDisposed)
			{
				m_pMIxReader2->Release();
				m_pMIxReader->Release();
				m_pMIxReader2 = null;
				m_pMIxReader = null;
				bDisposed = true;
			}
		}

		/// <summary>
		/// Gets or sets name of the file, which stores index; setting it reads the indexes from that file.
		/// </summary>
		unsafe public override string IndexFileName
		{
			get {return m_pMIxReader2->GetIndexFileName();}
			set
			{
				if(m_pMIxReader2->SetIndexFileName(value) < 0)
				{
					throw new System.IO.FileNotFoundException("Cannot read the index file.", value);
				}
			}
		}

		/// <summary>
		/// Gets version of Index File Reader interface.
		/// </summary>
		unsafe public override long Version
		{
			get {return m_pMIxReader2->GetVersion();}
		}

		/// <summary>
		/// Gets name of the media file.
		/// </summary>
		unsafe public override string MediaFileName
		{
			get {return m_pMIxReader->GetMediaFileName();}
		}

		/// <summary>
		/// Gets 4-char code of the media file.
		/// </summary>
		unsafe public override string MediaFileTypeCode
		{
			get {return m_pMIxReader->GetMediaFileTypeCode();}
		}

		/// <summary>
		/// Gets number of indexes available in the file.
		/// </summary>
		unsafe public override long IndexesCount
		{
			get {return m_pMIxReader->GetIndexesCount();}
		}

		/// <summary>
		/// Gets the index of a media stream, or null past the last.
		/// </summary>
		unsafe public override MediaIndex GetMediaIndex(long number)
		{
			IMediaIndex* pIndex = m_pMIxReader->GetMediaIndex(number);
			return pIndex == null ? null : new InternalMediaIndex(pIndex);
		}

		/// <summary>
		/// Native reader interface; IMIxReader2 is kept beside it for members of the later
		/// interface version.
		/// </summary>
		unsafe private IMIxReader* m_pMIxReader;
		/// <summary>
		/// The second interface version; members added in that version go through this pointer.
		/// </summary>
		unsafe private IMIxReader2* m_pMIxReader2;

		#endregion
	}

}
