using System;
using Garleza.Utilities;
using QuartzTypeLib;
using System.Collections;
namespace Garleza.Helpers.Demultiplexers
{
	/// <summary>
	/// The pull demultiplexer is the rendering filter to split the mixed stream into separated audio and video data.
	/// </summary>
	public partial class PullDemuxer : Demuxer
	{
		/// <summary>
		/// Checks whether fltr can be cast to this type, and if yes, casts.
		/// </summary>
		/// <param name="fltr">Filter to be cast</param>
		/// <returns>Null if casting cannot be made, new filter if it can.</returns>
		static public PullDemuxer CastToMe(Filter fltr)
		{
			// Class ID checked against the filter; only an exact match is wrapped, any other
			// filter returns null.
			Guid clsidPullDemuxer = new Guid("136dcbf5-3874-4b70-ae3e-15997d6334f7");
			Guid clsid = fltr.ClassID;
			if(clsid.Equals(clsidPullDemuxer))
			{
				// Wraps the same filter again with the demuxer type; the new wrapper has its own
				// lifetime.
				return new PullDemuxer(fltr);
			}
			return null;
		}

		/// <summary>
		/// Constructor to cast pure Filter into PullDemuxer.
		/// </summary>
		private PullDemuxer(Filter fltr) : base(fltr){}

		/// <summary>
		/// Gets list of Programs, contained in a mixed stream: the output pins grouped by their
		/// program number, in the order the numbers first appear.
		/// </summary>
		public override ArrayList ProgramList
		{
			get
			{
				ArrayList programs = new ArrayList();
				Hashtable pinsByProgram = new Hashtable();
				foreach(Pin pin in GetOutputPinList())
				{
					long id = pin.ProgramNumber;
					if(!pinsByProgram.ContainsKey(id))
					{
						pinsByProgram[id] = new ArrayList();
						programs.Add(new InternalProgram(id, pinsByProgram[id] as ArrayList));
					}
					(pinsByProgram[id] as ArrayList).Add(new DemuxerOutputPin(pin));
					pin.Dispose();
				}
				return programs;
			}
		}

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
