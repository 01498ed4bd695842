using System;
using System.Collections;
using System.Runtime.InteropServices;
using Garleza.Utilities;

namespace Garleza.Helpers
{
	/// <summary>
	/// Connection should be used when we have to make multiple connections.
	/// Each time, when we call the connection's Connect() function, it will have the list of all filters,
	/// that were used in a chain.
	/// If we try to make a connection, but for some reason it fails,
	/// all intermediate filters will be removed from the graph automatically.
	/// The resulting list of intermediate filters is valid only if the connection is successfully made.
	/// If we will use the same Connection object for the new connection, it will clear its previous list of filters.
	/// Thus, we will always have only that filters, which were used to make a latest connection.
	/// </summary>
	public partial class Connection
	{
		///<summary>Constructor is called internally by all successfull connections.</summary>
		protected Connection(Graph graph, IConnectable connectable1, IConnectable connectable2, MediaType mtype)
		{
			// Every field starts cleared, so the InternalIsConnected call at the end sees no stale
			// pins.
			connectedIntelligent = false;
			connected = false;
			connectedPin1 = null;
			connectedPin2 = null;

			connectableObject1 = connectable1;
			connectableObject2 = connectable2;

			graphBuilder = graph;

			mediaType = mtype;

			// Looks for a link that already exists; on success it also fills connectedPin1 and
			// connectedPin2 as a side effect.
			connected = InternalIsConnected(connectable1, connectable2);
		}

		/// <summary>
		/// Internally connects two filters.
		/// Gets first output pin of the first filter, connects it to the first free input pin of the second filter.
		/// </summary>
		/// <param name="filter1">First filter</param>
		/// <param name="filter2">Second filter</param>
		/// <param name="intelligentConnect">Tells whether function should use intelligent connect, or not.</param>
		/// <returns></returns>
		[return: MarshalAs(UnmanagedType.U1)]
		protected bool InternalConnect(Filter filter1, Filter filter2, 
			[MarshalAs(UnmanagedType.U1)]bool intelligentConnect)
		{
			// Output pins that are already connected are skipped; the first one that links to the
			// second filter stops the loop.
			ArrayList list = filter1.GetOutputPinList();
			bool bReturn = false;

			for(int i=0; i<list.Count; ++i)
			{
				Pin pin = list[i] as Pin;
				if(!pin.IsConnected)
				{
					bReturn = InternalConnect(pin, filter2, intelligentConnect);
					if(bReturn)
					{
						// Either routine above succeed in connection.
						break;
					}
				}
			}

			// False when the filter has no free output pins or none of them links.
			return bReturn;
		}

		/// <summary>
		/// Internally connects two filters.
		/// Gets specified output pin of the first filter, connects it to the first free input pin of the second filter.
		/// </summary>
		/// <param name="pin">Output pin of the first filter</param>
		/// <param name="filter">Second filter</param>
		/// <param name="intelligentConnect">Tells whether function should use intelligent connect, or not.</param>
		/// <returns></returns>
		[return: MarshalAs(UnmanagedType.U1)]
		protected bool InternalConnect(Pin pin, Filter filter,
			[MarshalAs(UnmanagedType.U1)]bool intelligentConnect)
		{
			// Tries the free input pins of the target filter in list order and stops at the first
			// one that accepts the link.
			ArrayList list = filter.GetInputPinList();
			bool bReturn = false;

			for(int i=0; i<list.Count; ++i)
			{
				Pin p = list[i] as Pin;
				if(!p.IsConnected)
				{
					bReturn = InternalConnect(pin, p, intelligentConnect);
					if(bReturn)
					{
						// Either routine above succeed in connection.
						break;
					}
				}
			}

			return bReturn;
		}

		/// <summary>
		/// Internally connects two filters.
		/// Gets first free output pin of the first filter, connects it to the specified input pin of the second filter.
		/// </summary>
		/// <param name="filter">First filter</param>
		/// <param name="pin">Input pin of the second filter</param>
		/// <param name="intelligentConnect">Tells whether function should use intelligent connect, or not.</param>
		/// <returns></returns>
		[return: MarshalAs(UnmanagedType.U1)]
		protected bool InternalConnect(Filter filter, Pin pin,
			[MarshalAs(UnmanagedType.U1)]bool intelligentConnect)
		{
			// Tries every free output pin of the filter against the single given input pin.
			ArrayList list = filter.GetOutputPinList();
			bool bReturn = false;

			for(int i=0; i<list.Count; ++i)
			{
				Pin p = list[i] as Pin;
				if(!p.IsConnected)
				{
					bReturn = InternalConnect(p, pin, intelligentConnect);
					if(bReturn)
					{
						// Either routine above succeed in connection.
						break;
					}
				}
			}

			return bReturn;
		}

		/// <summary>
		/// Tries to determine is there any connectums between filters, but does not make any try to make a connection.
		/// </summary>
		/// <param name="connectable1">First connectum</param>
		/// <param name="connectable2">Second connectum</param>
		/// <returns>Is connection found</returns>
		[return: MarshalAs(UnmanagedType.U1)]
		unsafe protected bool InternalIsConnected(IConnectable connectable1, IConnectable connectable2)
		{
			// Pass 1: a cheap check that the first side has some connected output and the second
			// side has some connected input.
			bool bConnected = false;
			Pin outPin = null;
			Pin inPin = null;

			ArrayList firstList = connectable1.GetOutputPinList();
			ArrayList secondList = connectable2.GetInputPinList();

			for(int i=0; i<firstList.Count; ++i)
			{
				Pin p1 = firstList[i] as Pin;
				Pin p2 = p1.GetConnectedPin();

				if(p2 != null)
				{
					// Only the fact that a peer exists matters here, so the peer wrapper is
					// disposed straight away.
					p2.Dispose();
					bConnected = false;
					for(int j=0; j<secondList.Count; ++j)
					{
						Pin p3 = secondList[j] as Pin;
						Pin p4 = p3.GetConnectedPin();

						if(p4 != null)
						{
							p4.Dispose();
							bConnected = true;
							break;
						}
					}
					// Only the first connected output pin is checked; nothing tells yet whether
					// these two sides are linked to each other.
					break;
				}
			}

			if(bConnected)
			{
				// Pass 2: looks for a real path, directly or through intermediate filters.
				bConnected = false;
				// There is already existing connection.
				for(int i=0; i<secondList.Count; ++i)
				{
					if(bConnected)
					{
						break;
					}
				
					for(int j=0; j<firstList.Count; ++j)
					{
						outPin = firstList[j] as Pin;
						inPin = secondList[i] as Pin;

						Pin p1 = outPin.GetConnectedPin();
						Pin p2 = inPin;

						if(p1 != null && p2 != null)
						{
							// Are they connected directly?
							IPin *p1i = (IPin*) p1;
							// Compares the COM pointers themselves, because two separate wrappers
							// can stand for the same native pin.
							IPin *p2i = (IPin*) p2;

							if(p1i != null && p2i != null && p1i == p2i)
							{
								bConnected = true;
							}
							else
							{
								// We have to go deeper
								
								Filter f1 = p1.GetOwnerFilter();
								// Recurses from the downstream filter to the target; this call may
								// overwrite connectedPin1 and connectedPin2.
								Filter f2 = p2.GetOwnerFilter();

								// The recursion ends only when some downstream filter has no
								// connected outputs, so a loop in the graph would never return.
								bConnected = this.InternalIsConnected(f1, f2);

								f1.Dispose();
								f2.Dispose();
							}

							p1.Dispose();
						}
						if(bConnected)
						{
							break;
						}
					}
				}

				if(bConnected)
				{
					// The output pin where the found path starts; it is kept as the source end.
					connectedPin1 = outPin;
					// The sink end is kept if an earlier or recursive call has already set it.
					if(connectedPin2 == null || (IPin*) connectedPin2 == null)
					{
						connectedPin2 = inPin;
					}
				}
			}

			if(bConnected == false)
			{
				// No path was found, so both ends are cleared and Connect falls back to the
				// connectables.
				connectedPin1 = null;
				connectedPin2 = null;
			}
			return bConnected;
		}

		/// <summary>
		/// Creates connection between Source Filter and Sink Filter, using Graph of this connection.
		/// Does not call Connect function.
		/// </summary>
		/// <param name="graph">Graph</param>
		/// <param name="connectable1">First connectable. In ordinary case has to be Source Filter or it's pin.
		/// Unordinary case is: If there is MPEG demuxer in the chain, it may have more then one output pin.
		/// In such scenario, connectable can be an output pin of a demuxer.</param>
		/// <param name="intermediateFilters">Intermediate filter list</param>
		/// <param name="connectable2">Second connectable. In ordinary case has to be Sink Filter or it's pin
		/// Unordinary case is: If there is MPEG demuxer in the chain, it may have more then one output pin.
		/// In such scenario, connectable can be an output pin of a demuxer.</param>
		/// <param name="mType">Media Type.</param>
		/// <param name="intelligentConnect">Use intelligent connect, or not</param>
		/// <returns></returns>
		public static Connection CreateNewConnection(Graph graph, IConnectable connectable1,
			ArrayList intermediateFilters, IConnectable connectable2,
			MediaType mType, [MarshalAs(UnmanagedType.U1)]bool intelligentConnect)
		{
			// A pin passed in as an end stands for its owner filter, which must also sit in the
			// graph.
			Filter filter = connectable1 as Filter;
			if(filter == null)
			{
				Pin p = connectable1 as Pin;
				filter = p.GetOwnerFilter();
			}

			if(!filter.IsOwnerGraph(graph))
			{
				graph.AddFilter(filter, filter.Name);
			}

			// Every filter is added before anything is linked, so a pin link never targets a
			// filter that is outside the graph.
			for(int i=0; i<intermediateFilters.Count; ++i)
			{
				filter = (intermediateFilters[i] as Filter);
				if(!filter.IsOwnerGraph(graph))
				{
					graph.AddFilter(filter, filter.Name);
				}
			}

			filter = connectable2 as Filter;
			if(filter == null)
			{
				Pin p = connectable2 as Pin;
				filter = p.GetOwnerFilter();
			}

			if(!filter.IsOwnerGraph(graph))
			{
				graph.AddFilter(filter, filter.Name);
			}

			// con1 moves along the chain: source, then every intermediate filter in turn.
			IConnectable con1 = connectable1;

			for(int i=0; i<intermediateFilters.Count; ++i)
			{
				Filter f = intermediateFilters[i] as Filter;
				Connection con = new Connection(graph, con1, f, mType);
				con.Connect(intelligentConnect);
				if(!con.connected)
				{
					// For i == 0 nothing has been linked yet, so there is nothing to undo.
					if(i > 0)
					{
						// Remove all intermediate filters from this 
						// connection. Later we will call the function
						// again and the chain will be restored.
						new Connection(graph, connectable1, con1,
							mType).DisconnectFiltersInChain();
					}
					// Filters that were added to the graph stay in it on failure; only links are
					// removed.
					return null;
				}
				con1 = f;
			}

			Connection connection = new Connection(graph, con1, connectable2, mType);
			connection.Connect(intelligentConnect);
			if(!connection.connected)
			{
				// The same undo as inside the loop; con1 is now the last intermediate filter.
				if(intermediateFilters.Count > 0)
				{
					// Remove all intermediate filters from this 
					// connection. Later we will call the function
					// again and the chain will be restored.
					new Connection(graph, connectable1, con1,
						mType).DisconnectFiltersInChain();
				}
				return null;
			}

			// A new object for the whole span, so that IntermediateFilterList walks the full chain
			// from source to sink.
			connection = new Connection(graph, connectable1, connectable2, mType);

			return connection;
		}

		/// <summary>
		/// Connects two Connectables.
		/// </summary>
		/// <param name="intelligentConnect">Use intelligent connect, or not</param>
		/// <returns></returns>
		[return: MarshalAs(UnmanagedType.U1)]
		public bool Connect([MarshalAs(UnmanagedType.U1)]bool intelligentConnect)
		{
			// Both ends were found earlier, either by the constructor or by the chain search, so
			// they are linked directly.
			if(connectedPin1 != null && connectedPin2 != null)
			{
				//这条连线的起点与终点都已经由与之相连的这条连线确定好了
				return InternalConnect(connectedPin1, connectedPin2, intelligentConnect);
			}

			{
				// The first matching kind of endpoint wins; a pair that matches none of them
				// returns false.
				if(connectableObject1 as Pin != null
					&& connectableObject2 as Pin != null)
				{
                    // 连接一个输出针管脚针到一个输入管脚，最直接的连接方式
					return InternalConnect(connectableObject1 as Pin, connectableObject2 as Pin, intelligentConnect);
				}

				if(connectableObject1 as Pin != null
					&& connectableObject2 as Filter != null)
				{
                    // 连接一个输出针管脚到一个过滤器上，过滤器自动连接到一个恰当的管脚上
					return InternalConnect(connectableObject1 as Pin, connectableObject2 as Filter, intelligentConnect);
				}

				if(connectableObject1 as Filter != null)
				{
					if(connectableObject2 as Pin != null)
					{
                        // 连接一个过滤器到一个管脚上，过滤器自动连接到一个恰当的管脚上
						return InternalConnect(connectableObject1 as Filter, connectableObject2 as Pin, intelligentConnect);
					}
					if(connectableObject2 as Filter != null)
					{
                        // 这条连线上有中间过滤器的情况下，两个过滤器的连接
						return InternalConnect(connectableObject1 as Filter, connectableObject2 as Filter, intelligentConnect);
					}
				}
			}
			return false;
		}

        
		/// <summary>
		/// Disconnects the connection.
		/// </summary>
		public void Disconnect()
		{
			// A pin is only disconnected while it still has a peer; both ends are disconnected
			// separately, because a link has two sides.
			if(connectedPin1 != null)
			{
				if(connectedPin1.IsConnected)
				{
					graphBuilder.Disconnect(connectedPin1);
				}
			}

			if(connectedPin2 != null)
			{
				if(connectedPin2.IsConnected)
				{
					graphBuilder.Disconnect(connectedPin2);
				}
			}
			connected = false;
		}

		/// <summary>
		/// Disconnects all the filters, contained in the chain of a connection.
		/// The routine will first disconnect the Source Filter and the next one,
		/// and then disconnect a connection.
		/// </summary>
		public void DisconnectFiltersInChain()
		{
			// First we have to disconnect all filters in chain recursively.
			// Then disconnect the first filter.
			ArrayList intFilters = IntermediateFilterList;

			// Recursion starts at the sink side, so each call undoes one link and hands the rest
			// of the chain on.
			if(intFilters.Count > 0)
			{
				// If there are filters in chain, then we have to leave 
				// the callee filter connected to the output pin
				// of the source filter,
				// then disconnect the middle filter from the caller (sink) filter recursively,
				// then disconnect the middle filter from the callee (source) filter
				new Connection(graphBuilder, intFilters[0] as Filter, connectableObject2,
					mediaType).DisconnectFiltersInChain();
				// Last, the link from the source to the first intermediate filter is removed.
				new Connection(graphBuilder, connectableObject1, intFilters[0] as Filter,
					mediaType).Disconnect();
			}
			else
			{
				// If there is no filters, just make a disconnection.
				Disconnect();
			}
		}

		/// <summary>
		/// Determines, whether a connection is established.
		/// </summary>
		public bool IsConnected
		{
			[return: MarshalAs(UnmanagedType.U1)]
			get
			{
				return connected;
			}
		}

		/// <summary>
		/// Gets one pin of a connection.
		/// </summary>
		public Pin SourcePin
		{
			get
			{
				// When no real link was found, a pin that was passed in directly is returned; for
				// a filter end the result is null.
				Pin pin = connectedPin1;
				if(pin == null)
				{
					pin = connectableObject1 as Pin;
				}

				return pin;
			}
		}

		/// <summary>
		/// Gets another pin of a connection.
		/// </summary>
		public Pin SinkPin
		{
			get
			{
				Pin pin = connectedPin2;
				if(pin == null)
				{
					pin = connectableObject2 as Pin;
				}

				return pin;
			}
		}

		/// <summary>
		/// Gets ArrayList of filters, which are in the chain 
		/// of a connection.
		/// If these two IConnectables are directly connected,
		/// this ArrayList will be empty.
		/// >0  Filter1   Filter2 ... FilterN 0>
		/// The chain looks like
		/// sourceFilter.outputPin--->
		///            [first filtesr].inputPin
		///            [first filtesr].outputPin--->
		///                           [second filtesr].inputPin
		///                           [second filtesr].outputPin--->
		///                                          ....
		///                                          [last filter].inputPin
		///                                          [last filter].outputpin--->sinkFilter.inputPin;
		/// </summary>
		unsafe public ArrayList IntermediateFilterList
		{
			get
			{
				Pin currentPin;
				ArrayList list = new ArrayList();

				Pin srcPin = connectedPin1;
				Pin dstPin = connectedPin2;
				bool bLeadsToSink;

				// Empty unless a link is known with both end pins resolved.
				if(connected && srcPin != null && dstPin != null)
				{
					currentPin = srcPin;

					// Walks downstream one filter at a time and collects owners until it reaches
					// the sink pin.
					while(currentPin.IsConnected)
					{
						Pin p2 = currentPin.GetConnectedPin();

						if(p2 == null)
						{
							return list;
						}

						IPin *p2i = (IPin*) p2;
						IPin *pTmp = (IPin*) connectedPin2;

						// The next pin is the sink pin itself, so every intermediate filter has
						// been collected.
						if(p2i != null && pTmp != null && p2i == pTmp)
						{
							p2.Dispose();
							break;
						}

						Filter flt = p2.GetOwnerFilter();
						p2.Dispose();

						if(flt == null)
						{
							break;
						}

						list.Add(flt);

						currentPin = null;
						ArrayList tmpList = flt.GetOutputPinList();
						for(int i=0; i<tmpList.Count; ++i)
						{
							Pin p = tmpList[i] as Pin;

							// InternalIsConnected overwrites both end-pin fields, so they are
							// restored after each check.
							bLeadsToSink = InternalIsConnected(p, connectedPin2);

							connectedPin1 = srcPin;
							connectedPin2 = dstPin;

							if(bLeadsToSink)
							{
								currentPin = p;
								break;
							}
						}

						// No output of this filter leads on to the sink, so the walk ends with the
						// filters found so far.
						if(currentPin == null)
						{
							break;
						}
					}
				}
				return list;
			}
		}

		protected bool connectedIntelligent;
		protected bool connected;
		protected Pin connectedPin1;
		protected Pin connectedPin2;
		protected IConnectable connectableObject1;
		protected IConnectable connectableObject2;
		protected Graph graphBuilder;
		protected MediaType mediaType;
	}
}
