using System;
using System.Collections;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Player
{
	/// <summary>
	/// GenericPlayer is a graph that plays a media file: it renders the file, runs, pauses and
	/// stops, and moves its position and rate.
	/// </summary>
	public class GenericPlayer : Graph
	{
		/// <summary>
		/// Seeking interface of the player's graph.
		/// </summary>
		protected MediaSeeking m_pMediaSeeking;

		/// <summary>
		/// Creates an empty player.
		/// </summary>
		public GenericPlayer()
		{
			m_pMediaSeeking = new MediaSeeking(this);
		}

		/// <summary>
		/// Gets or sets whether playback starts again from the beginning when it reaches the end.
		/// </summary>
		public bool LoopPlayback { get; set; }

		/// <summary>
		/// Adds a source filter for the file and renders all its output pins.
		/// </summary>
		public virtual void RenderFile(string fileName)
		{
			Filter source = AddSourceFilter(fileName, "Source Filter");
			foreach(Pin pin in source.GetOutputPinList())
			{
				Render(pin);
			}
		}

		/// <summary>
		/// Runs the player.
		/// </summary>
		public void Play()
		{
			GetMediaControl(this).Run();
		}

		/// <summary>
		/// Pauses the player.
		/// </summary>
		public void Pause()
		{
			GetMediaControl(this).Pause();
		}

		/// <summary>
		/// Stops the player.
		/// </summary>
		public void Stop()
		{
			GetMediaControl(this).Stop();
		}

		/// <summary>
		/// Gets or sets the position, in 100-nanosecond units. While looping, a running player
		/// that reached the end starts again from 0.
		/// </summary>
		public long Position
		{
			get
			{
				long position = m_pMediaSeeking.Position;
				if(LoopPlayback && position >= Duration && GetGraphState(0) == FilterState.State_Running)
				{
					m_pMediaSeeking.Position = 0;
					Play();
					position = 0;
				}
				return position;
			}
			set {m_pMediaSeeking.Position = value;}
		}

		/// <summary>
		/// Gets the duration of the media.
		/// </summary>
		public long Duration
		{
			get {return m_pMediaSeeking.Duration;}
		}

		/// <summary>
		/// Gets or sets the playback rate; 1.0 is normal speed.
		/// </summary>
		public double Rate
		{
			get {return m_pMediaSeeking.Rate;}
			set {m_pMediaSeeking.Rate = value;}
		}
	}
}
