using System;
using QuartzTypeLib;

namespace Garleza.Helpers
{
	/// <summary>
	/// Provides access to the video properties of a video renderer.
	/// </summary>
	internal class InternalBasicVideo : BasicVideo
	{
		/// <summary>
		/// Raw COM pointer to the renderer's video interface; bDisposed stops it being released
		/// twice.
		/// </summary>
		unsafe private IBasicVideo* m_pBasicVideo;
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
	}
}
