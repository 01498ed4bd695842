using System;
using QuartzTypeLib;
using Garleza.Utilities;
using System.Windows.Forms;
using System.Drawing.Design;
using System.Drawing.Imaging;

namespace Garleza.Helpers
{
	/// <summary>
	/// Summary description for PaletteEntry.
	/// </summary>
	public class PaletteEntry
	{
		/// <summary>
		/// Red part of color
		/// </summary>
		public byte red;
		/// <summary>
		/// Green part of color
		/// </summary>
		public byte green;
		/// <summary>
		/// Blue part of color.
		/// </summary>
		public byte blue;
		/// <summary>
		/// Flag byte carried with the entry as it is read from the palette.
		/// </summary>
		public byte flags;
	};

	/// <summary>
	/// Graph Viewer is new technology, using can view graph statistics, 
	/// such as compression ratio, bit rate, etc.
	/// </summary>
	public class GraphViewer
	{
		/// <summary>
		/// Raw COM pointer to the viewer interface.
		/// </summary>
		unsafe private IElGView* m_pElGView;
        /// <summary>
        /// Runs the finalizer at once and keeps the GC from running it a second time.
        /// </summary>
        public void Dispose()
        {
            // Tell the Garbage Collector not to call the Finalizer
            System.GC.SuppressFinalize(this);
            // Execute the Code for the Finalizer directly
            FinalizerRunner.Run(this);
        } 	
		/// <summary>
		/// Edit modes for Graph Viewer
		/// </summary>
		[Flags]
		public enum tGraphViewerModes
		{
			/// <summary>
			/// Edit graph
			/// </summary>
			Edit					= 0x00000001,
			/// <summary>
			/// Do not allow to edit graph
			/// </summary>
			NoEdit					= 0x00000000,
			/// <summary>
			/// Show menu
			/// </summary>
			Menu					= 0x00000004,
			/// <summary>
			/// Allow to change graph on owner's side
			/// </summary>
			OnOwner					= 0x00000002,
			/// <summary>
			/// Show Tool Bar (buttons Run, Pause...)
			/// </summary>
			ToolBar					= 0x00000008,
			/// <summary>
			/// Show Status Bar (Time bar)
			/// </summary>
			StatusBar				= 0x00000020,
			/// <summary>
			/// Show Seek Bar (trackbar)
			/// </summary>
			SeekBar					= 0x00000010,
		}
	}
}
