using System;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Encoder
{
	/// <summary>
	/// EncoderGraph is a graph that encodes a chosen range of its source: it starts and stops
	/// the encode, sets its start and stop positions and tells when it has ended.
	/// </summary>
	public class EncoderGraph : Graph
	{
		/// <summary>
		/// Seeking interface of the graph.
		/// </summary>
		private MediaSeeking mediaSeeking;

		/// <summary>
		/// Raised when the encode reaches its stop position.
		/// </summary>
		public event EventHandler EncodeComplete;

		/// <summary>
		/// Creates an empty encoder graph.
		/// </summary>
		public EncoderGraph()
		{
			mediaSeeking = new MediaSeeking(this);
		}

		/// <summary>
		/// Runs the encode. Without a reference clock the whole range goes through at once, and
		/// EncodeComplete is raised before this returns.
		/// </summary>
		unsafe public void Start()
		{
			GetMediaControl(this).Run();
			int evCode;
			if(m_pGraph->WaitForCompletion(0, out evCode) == 0 && EncodeComplete != null)
			{
				EncodeComplete(this, EventArgs.Empty);
			}
		}

		/// <summary>
		/// Stops the encode.
		/// </summary>
		public void Stop()
		{
			GetMediaControl(this).Stop();
		}

		/// <summary>
		/// Sets the reference clock of the graph; null means no clock, so the graph runs as fast
		/// as it can.
		/// </summary>
		unsafe public void SetSyncSource(object clock)
		{
			m_pGraph->SetSyncSource(clock != null);
		}

		/// <summary>
		/// Sets the start and stop positions of the encode, in 100-nanosecond units.
		/// </summary>
		public void SetPositions(long start, long stop)
		{
			mediaSeeking.SetPositions(start, stop);
		}

		/// <summary>
		/// Gets the duration of the source's stream.
		/// </summary>
		public long Duration
		{
			get {return mediaSeeking.Duration;}
		}
	}
}
