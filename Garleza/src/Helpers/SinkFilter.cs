using System;
using System.Runtime.InteropServices;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Helpers
{
	/// <summary>
	/// The Sink Filter provides the final filter in the graph chain. 
	/// It can write data into file or process by custom decoders.
	/// </summary>
	public class SinkFilter : Filter
	{
		/// <summary>
		/// Constructor to cast pure Filter into SinkFilter. 
		///</summary>
		protected SinkFilter(Filter fltr) : base(fltr){}

		/// <summary>
		/// Constructor to create new SinkFilter.
		///</summary>
		///<param name="filterClsid">GUID of SinkFilter filter.</param>
		protected SinkFilter(ref Guid filterClsid) : base(ref filterClsid){}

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
