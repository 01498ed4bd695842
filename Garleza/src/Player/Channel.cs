using System;
using System.Collections;
using System.ComponentModel;
using Garleza.Helpers;
using Garleza.Utilities;
using QuartzTypeLib;
using System.Windows.Forms;

namespace Garleza.Player
{
	/// <summary>
	/// Channel class provides functionality, needed for players. 
	/// It holds all connections, filters and configs, needed to make everything run.
	/// </summary>
	[Description("Channel")]
	public class Channel : Component
	{
		/// <summary>
		/// Creates a channel of a graph with empty lists; the caller adds its connections.
		/// </summary>
		public Channel(Graph graph)
		{
			filterGraph = graph;
			pinList = new ArrayList();
			connectionList = new ArrayList();
			playerViewList = new ArrayList();
			playerAudioList = new ArrayList();
		}

		/// <summary>
		/// Gets index of the connection, which serves the given player view
		/// </summary>
		public int GetConnectionIndexByPlayerViewNumber(int playerViewNumber)
		{
			ArrayList list = ConnectionList;

			// Video stream major type; only connections of this type are counted as player views.
			Guid mMPMProgramVideoStreamType = new Guid("73646976-0000-0010-8000-00aa00389b71");

			// Counts only the matching connections, so view N is the Nth video connection. For
			// example, with connections video, audio, video, view 1 is index 2.
			int counter = -1;
			for(int i=0;i<list.Count ;++i)
			{
				// Only the first media type of the source pin is checked; a connection with no
				// source pin or an empty type list throws here.
				Guid guidConnectionType =
					((list[i] as Connection).SourcePin.GetMediaTypeList()[0] as MediaType).MajorType;
				if(guidConnectionType.Equals(mMPMProgramVideoStreamType))
				{
					++ counter;
					if(counter == playerViewNumber)
					{
						return i;
					}
				}
			}
			// Fewer matching connections than the number asked for.
			return -1;
		}

		/// <summary>
		/// Gets index of the connection, which serves the given player audio control
		/// </summary>
		public int GetConnectionIndexByPlayerAudioNumber(int playerAudioNumber)
		{
			ArrayList list = ConnectionList;

			// Audio stream major type; audio number N is the Nth connection of this type.
			Guid mMPMProgramAudioStreamType = new Guid("73647561-0000-0010-8000-00aa00389b71");

			int counter = -1;
			for(int i=0;i<list.Count ;++i)
			{
				Guid guidConnectionType =
					((list[i] as Connection).SourcePin.GetMediaTypeList()[0] as MediaType).MajorType;
				if(guidConnectionType.Equals(mMPMProgramAudioStreamType))
				{
					++ counter;
					if(counter == playerAudioNumber)
					{
						return i;
					}
				}
			}
			// There is no audio connection with that number.
			return -1;
		}

        /// <summary>
        /// Destroys graph 
        /// </summary>
        public void Destroy()
        {
            // Before deleting graph, we have to stop it
            Graph.GetMediaControl(filterGraph).Stop();

            // Now wait for graph to stop. The loop spins with no sleep; each GetGraphState call
            // can wait up to 1000 ms and it never gives up.
            while (filterGraph.GetGraphState(1000) != FilterState.State_Stopped)
            {
            }

			// Now destroy the graph
			for(int i=0 ; i<connectionList.Count ; ++i)
			{
				Connection con = connectionList[i] as Connection;
				// The list must be read while the links still exist, because it is built by
				// walking connected pins.
				ArrayList list = con.IntermediateFilterList;

				for(int j=0 ; j<list.Count ; ++j)
				{
					Filter flt = list[j] as Filter;
					filterGraph.RemoveFilter(flt);
					flt.Dispose();
				}

				// The sink filter is removed here as well; the source filter stays in the graph.
				Pin p = con.SinkPin;
				if(p != null)
				{
					Filter flt = p.GetOwnerFilter();
					filterGraph.RemoveFilter(flt);
					flt.Dispose();
				}
			}
        }

		/// <summary>
		/// Gets the array of used pin objects
		/// </summary>
		public ArrayList PinList{get {return pinList;}}

		/// <summary>
		/// Gets the array of connection objects
		/// </summary>
		public ArrayList ConnectionList{get {return connectionList;}}

		/// <summary>
		/// Gets the list of player views, which are connected to the graph
		/// </summary>
		public ArrayList PlayerViewList{get {return playerViewList;}}

		/// <summary>
		/// Gets the list of player audio controls, which are connected to the graph
		/// </summary>
		public ArrayList PlayerAudioList{get {return playerAudioList;}}

		#region Private data members
		private ArrayList pinList;
		private ArrayList connectionList;

		private ArrayList playerViewList;
		private ArrayList playerAudioList;

		private Graph filterGraph;
		#endregion
	}
}
