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

		#region Interface Implementations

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
