using System;
using System.Collections;
using System.Drawing;

namespace Garleza.Helpers
{
	/// <summary>
	/// Provides access to the video properties of a video renderer.
	/// </summary>
	public abstract class BasicVideo
	{
		/// <summary>
		/// Releases the internal interfaces.
		/// </summary>
		public abstract void Dispose();

		/// <summary>
		/// Gets the average time per frame.
		/// </summary>
		public abstract double GetAvgTimePerFrame();

		/// <summary>
		/// Gets the bit error rate.
		/// </summary>
		public abstract long GetBitErrorRate();

		/// <summary>
		/// Gets the bit rate.
		/// </summary>
		public abstract long GetBitRate();

		/// <summary>
		/// Gets the destination rectangle.
		/// </summary>
		public abstract Rectangle GetDestinationRectangle();

		/// <summary>
		/// Gets the source rectangle.
		/// </summary>
		public abstract Rectangle GetSourceRectangle();

		/// <summary>
		/// Saves the current image into a file.
		/// </summary>
		/// <param name="fileName">Name of the file</param>
		/// <returns>Whether the image was saved</returns>
		public abstract bool SaveCurrentImage(string fileName);

		/// <summary>
		/// Gets the list of palette entries.
		/// </summary>
		/// <param name="startIndex">Index of the first entry</param>
		/// <param name="numEntries">Number of entries</param>
		public abstract ArrayList GetPaletteEntryList(long startIndex, long numEntries);

		/// <summary>
		/// Gets the native video size.
		/// </summary>
		public abstract Size GetVideoSize();

		/// <summary>
		/// Determines whether the default destination rectangle is used.
		/// </summary>
		public abstract bool IsUsingDefaultDestination();

		/// <summary>
		/// Determines whether the default source rectangle is used.
		/// </summary>
		public abstract bool IsUsingDefaultSource();

		/// <summary>
		/// Sets the size of the destination rectangle.
		/// </summary>
		public abstract void SetDestinationSize(Size destSize);

		/// <summary>
		/// Sets the size of the source rectangle.
		/// </summary>
		public abstract void SetSourceSize(Size srcSize);

		/// <summary>
		/// Sets the position of the destination rectangle.
		/// </summary>
		public abstract void SetDestinationPosition(Point pt);

		/// <summary>
		/// Sets the position of the source rectangle.
		/// </summary>
		public abstract void SetSourcePosition(Point pt);

		/// <summary>
		/// Sets the destination rectangle.
		/// </summary>
		public abstract void SetDestinationRectangle(Rectangle rect);

		/// <summary>
		/// Sets the source rectangle.
		/// </summary>
		public abstract void SetSourceRectangle(Rectangle rect);

		/// <summary>
		/// Restores the default destination rectangle.
		/// </summary>
		public abstract void SetDefaultDestinationRectangle();

		/// <summary>
		/// Restores the default source rectangle.
		/// </summary>
		public abstract void SetDefaultSourceRectangle();
	}
}
