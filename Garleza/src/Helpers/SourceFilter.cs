using System;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Helpers
{
	/// <summary>
	/// The source filter is used to read stream from media file into filter graph.
	/// </summary>
	public class SourceFilter : Filter
	{
		/// <summary>
		/// Returns null when the file could not be opened as a filter.
		/// </summary>
		static public SourceFilter LoadFromFile(string fileName, ref Guid guid)
		{
			SourceFilter sourceFilter = null;
			Filter fltr= Filter.LoadFromFile(fileName, ref guid);
			
			if(fltr != null)
			{
				sourceFilter = new SourceFilter(fltr);
				// The new SourceFilter now holds the filter, so the plain wrapper that was only
				// needed for the copy is released.
				fltr.Dispose();
			}
			return sourceFilter;
		}

		private SourceFilter(Filter fltr) : base(fltr){}

		private SourceFilter(ref Guid guid) : base(ref guid){}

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
