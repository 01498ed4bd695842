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
		/// Creates the viewer component by its class ID.
		/// </summary>
		/// <exception cref="System.Runtime.InteropServices.COMException">The component is not registered.</exception>
		unsafe public GraphViewer()
		{
			m_pElGView = IElGView.Create(new Guid("D3EB8622-B3EC-4ED8-8B87-0CE2996ABF19"));
			if(m_pElGView == null)
			{
				throw new System.Runtime.InteropServices.COMException("Graph viewer component is not registered.", unchecked((int) 0x80040154));
			}
		}

		/// <summary>
		/// Wraps a viewer interface, taking over its reference.
		/// </summary>
		unsafe private GraphViewer(IElGView* pElGView)
		{
			m_pElGView = pElGView;
		}

		/// <summary>
		/// Releases the viewer, which closes its window.
		/// </summary>
		unsafe ~GraphViewer()
		{
			if(m_pElGView != null)
			{
				m_pElGView->Release();
				m_pElGView = null;
			}
		}

		/// <summary>
		/// Loads the viewer component from its file.
		/// </summary>
		/// <returns>Null where the file is missing or cannot be loaded.</returns>
		unsafe static public GraphViewer LoadFromFile(string fileName)
		{
			IElGView* pElGView = IElGView.LoadFromFile(fileName);
			return pElGView == null ? null : new GraphViewer(pElGView);
		}

		/// <summary>
		/// Shows the graph in a window owned by ownerWindow, in a view that cannot edit it.
		/// </summary>
		public void Build(Graph graph, IntPtr ownerWindow)
		{
			Build(graph, ownerWindow, tGraphViewerModes.NoEdit);
		}

		/// <summary>
		/// Shows the graph in a window owned by ownerWindow.
		/// </summary>
		/// <param name="graph">Graph to show</param>
		/// <param name="ownerWindow">Owner window</param>
		/// <param name="mode">Edit modes</param>
		unsafe public void Build(Graph graph, IntPtr ownerWindow, tGraphViewerModes mode)
		{
			m_pElGView->Build(graph.m_pGraph, ownerWindow, (int) mode);
		}

		/// <summary>
		/// Shows the graph as it is now.
		/// </summary>
		unsafe public void Update()
		{
			m_pElGView->Update();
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
