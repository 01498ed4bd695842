using System;
using System.Collections;
using System.Drawing;
using QuartzTypeLib;

namespace Garleza.Helpers
{
	/// <summary>
	/// Provides access to the video properties of a video renderer.
	/// </summary>
	internal class InternalBasicVideo : BasicVideo
	{
		/// <summary>
		/// Raw COM pointer to the renderer's video interface; bDisposed stops it being released
		/// twice.
		/// </summary>
		unsafe private IBasicVideo* m_pBasicVideo;
		private bool bDisposed = false;

		/// <summary>
		/// Wraps a renderer's video interface, taking over its reference.
		/// </summary>
		unsafe internal InternalBasicVideo(IBasicVideo* pBasicVideo)
		{
			m_pBasicVideo = pBasicVideo;
		}

		/// <summary>
		/// Releases the interface if Dispose has not.
		/// </summary>
		~InternalBasicVideo()
		{
			Dispose();
		}

		#region Interface Implementations

		/// <summary>
		/// Releases the internal interfaces, once.
		/// </summary>
		unsafe public override void Dispose()
		{
			if(!bDisposed)
			{
				m_pBasicVideo->Release();
				m_pBasicVideo = null;
				bDisposed = true;
			}
		}

		/// <summary>
		/// Gets the average time per frame, in seconds.
		/// </summary>
		unsafe public override double GetAvgTimePerFrame()
		{
			return m_pBasicVideo->GetAvgTimePerFrame();
		}

		/// <summary>
		/// Gets the bit error rate.
		/// </summary>
		unsafe public override long GetBitErrorRate()
		{
			return m_pBasicVideo->GetBitErrorRate();
		}

		/// <summary>
		/// Gets the bit rate, in bits per second.
		/// </summary>
		unsafe public override long GetBitRate()
		{
			return m_pBasicVideo->GetBitRate();
		}

		/// <summary>
		/// Gets the destination rectangle.
		/// </summary>
		unsafe public override Rectangle GetDestinationRectangle()
		{
			return m_pBasicVideo->GetDestinationPosition();
		}

		/// <summary>
		/// Gets the source rectangle.
		/// </summary>
		unsafe public override Rectangle GetSourceRectangle()
		{
			return m_pBasicVideo->GetSourcePosition();
		}

		/// <summary>
		/// Saves the current image into a file.
		/// </summary>
		unsafe public override bool SaveCurrentImage(string fileName)
		{
			return m_pBasicVideo->SaveCurrentImage(fileName) >= 0;
		}

		/// <summary>
		/// Gets the list of palette entries as PaletteEntry items.
		/// </summary>
		unsafe public override ArrayList GetPaletteEntryList(long startIndex, long numEntries)
		{
			ArrayList list = new ArrayList();
			foreach(byte[] e in m_pBasicVideo->GetVideoPaletteEntries(startIndex, numEntries))
			{
				PaletteEntry entry = new PaletteEntry();
				entry.red = e[0];
				entry.green = e[1];
				entry.blue = e[2];
				entry.flags = e[3];
				list.Add(entry);
			}
			return list;
		}

		/// <summary>
		/// Gets the native video size.
		/// </summary>
		unsafe public override Size GetVideoSize()
		{
			return m_pBasicVideo->GetVideoSize();
		}

		/// <summary>
		/// Determines whether the default destination rectangle is used.
		/// </summary>
		unsafe public override bool IsUsingDefaultDestination()
		{
			return m_pBasicVideo->IsUsingDefaultDestination();
		}

		/// <summary>
		/// Determines whether the default source rectangle is used.
		/// </summary>
		unsafe public override bool IsUsingDefaultSource()
		{
			return m_pBasicVideo->IsUsingDefaultSource();
		}

		/// <summary>
		/// Sets the size of the destination rectangle, keeping its position.
		/// </summary>
		public override void SetDestinationSize(Size destSize)
		{
			SetDestinationRectangle(new Rectangle(GetDestinationRectangle().Location, destSize));
		}

		/// <summary>
		/// Sets the size of the source rectangle, keeping its position.
		/// </summary>
		public override void SetSourceSize(Size srcSize)
		{
			SetSourceRectangle(new Rectangle(GetSourceRectangle().Location, srcSize));
		}

		/// <summary>
		/// Sets the position of the destination rectangle, keeping its size.
		/// </summary>
		public override void SetDestinationPosition(Point pt)
		{
			SetDestinationRectangle(new Rectangle(pt, GetDestinationRectangle().Size));
		}

		/// <summary>
		/// Sets the position of the source rectangle, keeping its size.
		/// </summary>
		public override void SetSourcePosition(Point pt)
		{
			SetSourceRectangle(new Rectangle(pt, GetSourceRectangle().Size));
		}

		/// <summary>
		/// Sets the destination rectangle.
		/// </summary>
		unsafe public override void SetDestinationRectangle(Rectangle rect)
		{
			m_pBasicVideo->SetDestinationPosition(rect);
		}

		/// <summary>
		/// Sets the source rectangle.
		/// </summary>
		unsafe public override void SetSourceRectangle(Rectangle rect)
		{
			m_pBasicVideo->SetSourcePosition(rect);
		}

		/// <summary>
		/// Restores the default destination rectangle.
		/// </summary>
		unsafe public override void SetDefaultDestinationRectangle()
		{
			m_pBasicVideo->SetDefaultDestinationPosition();
		}

		/// <summary>
		/// Restores the default source rectangle.
		/// </summary>
		unsafe public override void SetDefaultSourceRectangle()
		{
			m_pBasicVideo->SetDefaultSourcePosition();
		}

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
