using System;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Helpers
{
	/// <summary>
	/// Custom sink filter is a general purpose sink filter, only duty of which is to 
	/// pass the data it gets from the previous filter downstream.
	/// </summary>
	public class CustomSinkFilter : SinkFilter
	{
		/// <summary>
		/// Creates a new filter from its class ID.
		/// </summary>
		/// <param name="filterClsid">GUID of the filter.</param>
		public CustomSinkFilter(ref Guid filterClsid) : base(ref filterClsid){}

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
