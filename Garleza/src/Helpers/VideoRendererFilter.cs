using System;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Helpers
{
	/// <summary>
	/// The Video Renderer provides the filter which renders video graph into a separated window.
	/// </summary>
	public class VideoRendererFilter : Filter
	{
		/// <summary>
		/// Deinterlace preferences for a Video Renderer
		/// </summary>
		[Flags]
		public enum tDeinterlacePrefs
		{
			/// <summary>
			/// No deinterlace preferred
			/// </summary>
			DeinterlacePref_None		= 0x00000000,
			/// <summary>
			/// Weave fields together
			/// </summary>
			DeinterlacePref_Weave		= 0x00000004,
			/// <summary>
			/// BOBbing deinterlace
			/// </summary>
			DeinterlacePref_BOB			= 0x00000002,
			/// <summary>
			/// Try to deinterlace in any way
			/// </summary>
			DeinterlacePref_NextBest	= 0x00000001,
		}

        /// <summary>
        /// Checks whether fltr is a video renderer (the Video Renderer or the Video Mixing
        /// Renderer 9), and if yes, casts.
        /// </summary>
        /// <param name="fltr">Filter to be cast</param>
        /// <returns>Null if casting cannot be made, new filter if it can.</returns>
        static public VideoRendererFilter CastToMe(Filter fltr)
        {
            Guid videoRenderer = new Guid("70e102b0-5556-11ce-97c0-00aa0055595a");
            Guid vmr9 = new Guid("6bc1cffa-8fc1-4261-ac22-cfb4cc38db50");
            Guid clsid = fltr.ClassID;
            if (clsid.Equals(videoRenderer) || clsid.Equals(vmr9))
            {
                return new VideoRendererFilter(fltr);
            }
            return null;
        }

        /// <summary>
        /// Gets the video properties of the renderer.
        /// </summary>
        unsafe public BasicVideo GetBasicVideo()
        {
            return new InternalBasicVideo(IBasicVideo.Query(m_pFilter));
        }

        /// <summary>
        /// Private constructors: instances only come from factory members of this class.
        /// </summary>
        private VideoRendererFilter(Filter fltr) : base(fltr)
		{}

		/// <summary>
		/// Creates a new renderer filter from its class ID.
		/// </summary>
		private VideoRendererFilter(ref Guid guid) : base(ref guid)
        {}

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
