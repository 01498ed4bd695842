using System;
using Garleza.Utilities;
using QuartzTypeLib;
using System.Collections;

namespace Garleza.Helpers.Demultiplexers
{
	/// <summary>
	/// The MP4 demultiplexer is the rendering filter to split the mixed stream into separated audio and video data.
	/// </summary>
	public partial class MP4Demuxer : Demuxer
	{
		/// <summary>
		/// Checks whether fltr can be cast to this type, and if yes, casts.
		/// </summary>
		/// <param name="fltr">Filter to be cast</param>
		/// <returns>Null if casting cannot be made, new filter if it can.</returns>
		static public MP4Demuxer CastToMe(Filter fltr)
		{
			// Class ID that identifies this demuxer; a filter of any other class gives null.
			Guid clsidMP4Demuxer = new Guid("9A79C4D0-84CC-46f3-824C-BC5793D5596C");
			Guid clsid = fltr.ClassID;
			if(clsid.Equals(clsidMP4Demuxer))
			{
				// The caller owns both the passed filter and the new wrapper.
				return new MP4Demuxer(fltr);
			}
			return null;
		}

		/// <summary>
		/// Gets list of Programs, contained in a mixed stream.
		/// </summary>
		/// <returns> This Demuxer never has programs </returns>
		public override ArrayList ProgramList { get { return null; } }

		/// <summary>
		/// Constructor to cast pure Filter into MP4Demuxer.
		/// </summary>
		private MP4Demuxer(Filter fltr) : base(fltr){}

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
