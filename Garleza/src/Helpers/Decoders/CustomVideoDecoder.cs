using System;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Helpers.Decoders
{
	/// <summary>
	/// Summary description for CustomVideoDecoder.
	/// </summary>
	public class CustomVideoDecoder : VideoDecoder
	{
		/// <summary>
		/// Creates a new filter from its class ID.
		/// </summary>
		/// <param name="filterClsid">GUID of the filter.</param>
		public CustomVideoDecoder(ref Guid filterClsid) : base(ref filterClsid){}

		/// <summary>
		/// Call the Finalizer from the function rather than wait for the GC to handle it.
		/// </summary>
		new public void FinalizeNow()
		{
			// Tell the Garbage Collector not to call the Finalizer
			System.GC.SuppressFinalize(this);
			// Execute the Code for the Finalizer directly
			FinalizerRunner.Run(this);
		}
    }
}
