using QuartzTypeLib;

namespace Garleza.MediaIndexing
{
	/// <summary>
	/// Provides media file index.
	/// This class provides index, created for the separate stream, such as video stream, audio stream or other.
	/// </summary>
	internal class InternalMediaIndex : MediaIndex
	{
		/// <summary>
		/// Raw COM pointer behind this index; every member that reaches the native index goes
		/// through it.
		/// </summary>
		unsafe private IMediaIndex* m_pMediaIndex;

		#region Interface Implementations

		///<summary>Returns an IMediaIndex interface of index object.</summary>
		unsafe public override IMediaIndex* GetIMediaIndex()
		{
			// This inner block is already unsafe by the method modifier and adds nothing.
			unsafe
			{
				// Returns the stored pointer as it is, with no AddRef, so the caller must not
				// release it.
				return m_pMediaIndex;
			}
		}


		#endregion
	}

}
