using System;
using QuartzTypeLib;
using Garleza.Utilities;

namespace Garleza.Helpers
{
	/// <summary>
	/// The XMux engine is used to process multiplexing process.
	/// </summary>
	public class XMuxerEngine : IDisposable
	{
        /// <summary>
        /// Raw COM pointer to the engine's config interface.
        /// </summary>
        unsafe private IModuleConfig* m_pEngine;
		/// <summary>
		/// Dispose calls the finalizer directly, so this flag is what stops a second release.
		/// </summary>
		private bool bDisposed = false;

        /// <summary>
        /// Call the Finalizer from the function rather than wait for the GC to handle it.
        /// </summary>
        public void Dispose()
        {
            // Tell the Garbage Collector not to call the Finalizer
            System.GC.SuppressFinalize(this);
            // Execute the Code for the Finalizer directly
            FinalizerRunner.Run(this);
        } 	
	}
}
