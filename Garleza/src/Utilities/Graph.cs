using System;
using System.Collections;
using System.Runtime.InteropServices;
using Garleza.Helpers;
using QuartzTypeLib;

namespace Garleza.Utilities
{
	/// <summary>
	/// Graph holds the filters of a filter graph, links their pins and controls the graph's state.
	/// </summary>
	public class Graph
	{
		/// <summary>
		/// Raw COM pointer to the graph manager.
		/// </summary>
		unsafe internal IGraphBuilder* m_pGraph;

		/// <summary>
		/// Creates an empty graph.
		/// </summary>
		unsafe public Graph()
		{
			m_pGraph = IGraphBuilder.Create();
		}

		/// <summary>
		/// Releases the graph manager.
		/// </summary>
		unsafe ~Graph()
		{
			if(m_pGraph != null)
			{
				m_pGraph->Release();
				m_pGraph = null;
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

		#region Filters

		/// <summary>
		/// Adds a filter to the graph under a name.
		/// </summary>
		/// <param name="filter">Filter</param>
		/// <param name="name">Name; the graph makes it unique</param>
		unsafe public void AddFilter(Filter filter, string name)
		{
			Marshal.ThrowExceptionForHR(m_pGraph->AddFilter(filter.m_pFilter, name));
		}

		/// <summary>
		/// Removes a filter and its links from the graph; a filter that is not in it is left alone.
		/// </summary>
		unsafe public void RemoveFilter(Filter filter)
		{
			m_pGraph->RemoveFilter(filter.m_pFilter);
		}

		/// <summary>
		/// Adds a source filter that reads a file.
		/// </summary>
		/// <param name="fileName">Media file</param>
		/// <param name="name">Name of the filter</param>
		/// <returns>The source filter</returns>
		unsafe public Filter AddSourceFilter(string fileName, string name)
		{
			IBaseFilter* pFilter;
			int hr = m_pGraph->AddSourceFilter(fileName, name, out pFilter);
			if(hr < 0)
			{
				throw new System.IO.FileLoadException("Cannot open source file.", fileName);
			}
			return new Filter(pFilter);
		}

		/// <summary>
		/// Finds a filter by its name in the graph.
		/// </summary>
		/// <exception cref="ArgumentException">There is no filter of that name.</exception>
		unsafe public Filter FindFilterByName(string name)
		{
			IBaseFilter* pFilter;
			if(m_pGraph->FindFilterByName(name, out pFilter) < 0)
			{
				throw new ArgumentException("There is no filter named " + name + " in the graph.");
			}
			return new Filter(pFilter);
		}

		/// <summary>
		/// Fills the list with the filters of the graph.
		/// </summary>
		unsafe public void GetFilterList(ArrayList list)
		{
			int count = m_pGraph->FilterCount();
			for(int i=0; i<count; ++i)
			{
				list.Add(new Filter(m_pGraph->GetFilter(i)));
			}
		}

		/// <summary>
		/// Removes every filter none of whose pins is connected.
		/// </summary>
		public void RemoveDisconnectedFilters()
		{
			ArrayList list = new ArrayList();
			GetFilterList(list);
			foreach(Filter filter in list)
			{
				bool connected = false;
				foreach(Pin p in filter.GetPinList())
				{
					connected |= p.IsConnected;
					p.Dispose();
				}
				if(!connected)
				{
					RemoveFilter(filter);
				}
				filter.Dispose();
			}
		}

		#endregion

		#region Links

		/// <summary>
		/// Disconnects a pin from its peer.
		/// </summary>
		unsafe public void Disconnect(Pin pin)
		{
			m_pGraph->Disconnect(pin.m_pPin);
		}

		/// <summary>
		/// Renders an output pin down to renderers, adding the filters that are needed.
		/// </summary>
		/// <exception cref="COMException">The pin cannot be rendered.</exception>
		unsafe public void Render(Pin pin)
		{
			Marshal.ThrowExceptionForHR(m_pGraph->Render(pin.m_pPin));
		}

		#endregion

		#region State

		/// <summary>
		/// Gets the state of the graph.
		/// </summary>
		/// <param name="timeout">Milliseconds to wait for a state change to finish</param>
		unsafe public FilterState GetGraphState(int timeout)
		{
			int state;
			m_pGraph->MediaControl.GetState(timeout, out state);
			return (FilterState) state;
		}

		/// <summary>
		/// Gets the media control interface of a graph.
		/// </summary>
		unsafe public static IMediaControl GetMediaControl(Graph graph)
		{
			return graph.m_pGraph->MediaControl;
		}

		/// <summary>
		/// Stops the graph and removes all its filters.
		/// </summary>
		public virtual void ResetGraph()
		{
			GetMediaControl(this).Stop();
			ArrayList list = new ArrayList();
			GetFilterList(list);
			foreach(Filter filter in list)
			{
				RemoveFilter(filter);
				filter.Dispose();
			}
		}

		#endregion
	}
}
