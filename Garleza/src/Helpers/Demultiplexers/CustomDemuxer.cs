using System;
using Garleza.Utilities;
using QuartzTypeLib;
using System.Collections;

namespace Garleza.Helpers.Demultiplexers
{
	/// <summary>
	/// The custom demultiplexer is the rendering filter to split the mixed stream into separated audio and video data.
	/// </summary>
	public class CustomDemuxer : Demuxer
	{
		/// <summary>
		/// Creates a new filter from its class ID.
		/// </summary>
		/// <param name="filterClsid">GUID of the filter.</param>
		public CustomDemuxer(ref Guid filterClsid) : base(ref filterClsid){}

		#region Interface Implementations

		/// <summary>
		/// Gets list of Programs, contained in a mixed stream.
		/// </summary>
		public override ArrayList ProgramList{get {return null;}}

		#endregion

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
