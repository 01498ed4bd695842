using System;
using Garleza.Helpers;
using QuartzTypeLib;

namespace Garleza.Utilities
{
	/// <summary>
	/// MediaSeeking reads and sets the positions and the rate of a graph.
	/// </summary>
	public class MediaSeeking
	{
		/// <summary>
		/// Raw COM pointer to the seeking interface.
		/// </summary>
		unsafe private IMediaSeeking* m_pSeeking;

		/// <summary>
		/// Gets the seeking interface of a graph.
		/// </summary>
		unsafe public MediaSeeking(Graph graph)
		{
			m_pSeeking = graph.m_pGraph->QueryMediaSeeking();
		}

		/// <summary>
		/// Releases the interface.
		/// </summary>
		unsafe ~MediaSeeking()
		{
			if(m_pSeeking != null)
			{
				m_pSeeking->Release();
				m_pSeeking = null;
			}
		}

		/// <summary>
		/// Call the Finalizer from the function rather than wait for the GC to handle it.
		/// </summary>
		public void Dispose()
		{
			// Tell the Garbage Collector not to call the Finalizer
			System.GC.SuppressFinalize(this);
			// Execute the Code for the Finalizer directly
			FinalizerRunner.Run(this);
		}

		/// <summary>
		/// Gets or sets the current position, in 100-nanosecond units.
		/// </summary>
		unsafe public long Position
		{
			get {return m_pSeeking->GetCurrentPosition();}
			set {m_pSeeking->SetPositions(&value, null);}
		}

		/// <summary>
		/// Gets the duration of the stream.
		/// </summary>
		unsafe public long Duration
		{
			get {return m_pSeeking->GetDuration();}
		}

		/// <summary>
		/// Gets or sets the stop position.
		/// </summary>
		unsafe public long StopPosition
		{
			get {return m_pSeeking->GetStopPosition();}
			set {m_pSeeking->SetPositions(null, &value);}
		}

		/// <summary>
		/// Sets the start and the stop position.
		/// </summary>
		unsafe public void SetPositions(long start, long stop)
		{
			m_pSeeking->SetPositions(&start, &stop);
		}

		/// <summary>
		/// Gets or sets the playback rate; 1.0 is normal speed.
		/// </summary>
		unsafe public double Rate
		{
			get {return m_pSeeking->GetRate();}
			set {m_pSeeking->SetRate(value);}
		}
	}
}
