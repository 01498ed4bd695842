using System;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Helpers.Decoders
{
	/// <summary>
	/// EM2 video decoder filter.
	/// </summary>
	public partial class EM2VideoDecoder : VideoDecoder
	{
		/// <summary>
		/// Checks whether fltr can be cast to this type, and if yes, casts.
		/// </summary>
		/// <param name="fltr">Filter to be cast</param>
		/// <returns>Null if casting cannot be made, new filter if it can.</returns>
		static public EM2VideoDecoder CastToMe(Filter fltr)
		{
			// Class ID of this decoder; only a filter with this exact ID is wrapped.
			Guid clsidEM2VideoDecoder = new Guid("BC4EB321-771F-4e9f-AF67-37C631ECA106");
			Guid clsid = fltr.ClassID;
			if(clsid.Equals(clsidEM2VideoDecoder))
			{
				// A new wrapper around the same filter; the passed filter stays with the caller.
				return new EM2VideoDecoder(fltr);
			}
			return null;
		}

		/// <summary>
		/// Constructor to cast pure Filter into EM2VideoDecoder.
		/// </summary>
		private EM2VideoDecoder(Filter fltr) : base(fltr){}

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
