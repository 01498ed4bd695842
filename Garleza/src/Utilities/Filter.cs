using System;
using System.Collections;
using System.Runtime.InteropServices;
using Garleza.Helpers;
using QuartzTypeLib;

namespace Garleza.Utilities
{
	/// <summary>
	/// Objects that have input and output pins: filters and pins.
	/// </summary>
	public interface IConnectable
	{
		/// <summary>
		/// Gets the list of input pins.
		/// </summary>
		ArrayList GetInputPinList();

		/// <summary>
		/// Gets the list of output pins.
		/// </summary>
		ArrayList GetOutputPinList();
	}

	/// <summary>
	/// Filter is a media component of a graph.
	/// </summary>
	public class Filter : IConnectable
	{
		/// <summary>
		/// Raw COM pointer to the filter.
		/// </summary>
		unsafe internal IBaseFilter* m_pFilter;

		/// <summary>
		/// Creates a new filter from its class ID.
		/// </summary>
		/// <exception cref="COMException">The class is not registered.</exception>
		unsafe public Filter(ref Guid classId)
		{
			m_pFilter = IBaseFilter.Create(classId);
			if(m_pFilter == null)
			{
				// REGDB_E_CLASSNOTREG
				throw new COMException("Class not registered: " + classId.ToString("B"), unchecked((int) 0x80040154));
			}
		}

		/// <summary>
		/// Creates another wrapper of the same filter.
		/// </summary>
		unsafe public Filter(Filter fltr)
		{
			m_pFilter = fltr.m_pFilter;
			m_pFilter->AddRef();
		}

		/// <summary>
		/// Wraps a filter pointer, taking over its reference.
		/// </summary>
		unsafe internal Filter(IBaseFilter* pFilter)
		{
			m_pFilter = pFilter;
		}

		/// <summary>
		/// Releases the filter.
		/// </summary>
		unsafe ~Filter()
		{
			if(m_pFilter != null)
			{
				m_pFilter->Release();
				m_pFilter = null;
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
		/// Creates a filter of the class from a component file.
		/// </summary>
		/// <returns>Null where the file is missing or cannot be loaded.</returns>
		unsafe static public Filter LoadFromFile(string fileName, ref Guid classId)
		{
			IBaseFilter* pFilter = IBaseFilter.LoadFromFile(fileName, classId);
			return pFilter == null ? null : new Filter(pFilter);
		}

		/// <summary>
		/// Gets the name of the filter.
		/// </summary>
		unsafe public string Name
		{
			get {return m_pFilter->QueryName();}
		}

		/// <summary>
		/// Gets the class ID of the filter.
		/// </summary>
		unsafe public Guid ClassID
		{
			get {return m_pFilter->GetClassID();}
		}

		/// <summary>
		/// Gets the list of all pins.
		/// </summary>
		unsafe internal ArrayList GetPinList()
		{
			ArrayList list = new ArrayList();
			int count = m_pFilter->PinCount();
			for(int i=0; i<count; ++i)
			{
				list.Add(new Pin(m_pFilter->GetPin(i)));
			}
			return list;
		}

		/// <summary>
		/// Gets the pins of one direction; the others are released.
		/// </summary>
		private ArrayList GetPinList(PIN_DIRECTION direction)
		{
			ArrayList list = new ArrayList();
			foreach(Pin p in GetPinList())
			{
				if(p.Direction == direction)
				{
					list.Add(p);
				}
				else
				{
					p.Dispose();
				}
			}
			return list;
		}

		/// <summary>
		/// Gets the list of input pins.
		/// </summary>
		public ArrayList GetInputPinList()
		{
			return GetPinList(PIN_DIRECTION.PINDIR_INPUT);
		}

		/// <summary>
		/// Gets the list of output pins.
		/// </summary>
		public ArrayList GetOutputPinList()
		{
			return GetPinList(PIN_DIRECTION.PINDIR_OUTPUT);
		}

		/// <summary>
		/// Determines whether the filter is in the graph.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		unsafe public bool IsOwnerGraph(Graph graph)
		{
			return m_pFilter->IsInGraph(graph.m_pGraph);
		}

		/// <summary>
		/// Gets the configuration interface of the filter.
		/// </summary>
		unsafe public ModuleConfig GetConfigInterface()
		{
			IModuleConfig* pConfig = m_pFilter->QueryModuleConfig();
			return pConfig == null ? null : new ModuleConfig(pConfig);
		}

		/// <summary>
		/// Shows the property page of the filter.
		/// </summary>
		/// <param name="hwnd">Owner window</param>
		/// <param name="title">Title of the page</param>
		unsafe public void ShowPropPage(IntPtr hwnd, string title)
		{
			m_pFilter->ShowPropertyPage(hwnd, title);
		}
	}
}
