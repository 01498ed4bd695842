using System;
using Garleza.Utilities;
using QuartzTypeLib;
using System.Collections;

namespace Garleza.Helpers.Demultiplexers
{
	/// <summary>
	/// The demultiplexer is the rendering filter to split the mixed stream into separated audio and video data.
	/// </summary>
	public abstract class Demuxer : Filter
	{
		///<summary>
		/// Constructor to cast pure Filter into CustomDemuxer. 
		///</summary>
		protected Demuxer(Filter fltr) : base(fltr)
		{
		}
		///<summary>
		/// Constructor to create new Demuxer filter.
		///</summary>
		///<param name="filterClsid">GUID of Demuxer filter.</param>
		protected Demuxer(ref Guid filterClsid) : base(ref filterClsid)
		{
		}

		#region Interface Implementations

		/// <summary>
		/// Gets list of Programs, contained in a mixed stream.
		/// </summary>
		public abstract ArrayList ProgramList{get;}

		#endregion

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
