using System;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Helpers.Decoders
{
	/// <summary>
	/// Summary description for AudioDecoder.
	/// </summary>
	public class AudioDecoder : Filter
	{
		/// <summary>
		/// Constructor to cast pure Filter into AudioDecoder.
		/// </summary>
		protected AudioDecoder(Filter fltr) : base(fltr)
		{
		}
		///<summary>
		///Constructor to create new AudioDecoder filter.
		///</summary>
		///<param name="filterClsid">GUID of decoder filter.</param>
		protected AudioDecoder(ref Guid filterClsid) : base(ref filterClsid)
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
