using System;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Helpers.Decoders
{
	/// <summary>
	/// Summary description for VideoDecoder.
	/// </summary>
	public class VideoDecoder : Filter
	{
		///<summary>
		/// Constructor to cast pure Filter into VideoDecoder.
		///</summary>
		protected VideoDecoder(Filter fltr) : base(fltr)
		{
		}
		///<summary>
		/// Constructor to create new VideoDecoder filter.
		///</summary>
		///<param name="filterClsid">GUID of decoder filter.</param>
		protected VideoDecoder(ref Guid filterClsid) : base(ref filterClsid)
		{
		}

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
