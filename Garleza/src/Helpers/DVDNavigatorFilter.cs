using System;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Helpers
{
	/// <summary>
	/// The DVD Navigator filter is used to read stream from DVD media into filter graph.
	/// </summary>
    public class DVDNavigatorFilter : Filter
    {
		/// <summary>
		/// Private constructors: instances can only come from this class itself.
		/// </summary>
		private DVDNavigatorFilter(Filter fltr) : base(fltr){}

		/// <summary>
		/// Creates a new filter from its class ID.
		/// </summary>
		private DVDNavigatorFilter(ref Guid guid) : base(ref guid){}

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
