using System;
using System.Runtime.InteropServices;
using Garleza.Utilities;

namespace Garleza.Helpers
{
	public partial class Connection
	{
		/// <summary>
		/// Internally connects an output pin to an input pin.
		/// Without intelligent connect the pins are linked directly, with the connection's media
		/// type when it has one; with it, the graph may put other filters between them.
		/// </summary>
		/// <param name="pin1">Output pin</param>
		/// <param name="pin2">Input pin</param>
		/// <param name="intelligentConnect">Tells whether function should use intelligent connect, or not.</param>
		/// <returns>Whether the two pins are now joined, directly or through filters</returns>
		[return: MarshalAs(UnmanagedType.U1)]
		unsafe protected bool InternalConnect(Pin pin1, Pin pin2,
			[MarshalAs(UnmanagedType.U1)]bool intelligentConnect)
		{
			IGraphBuilder* pGraph = graphBuilder.m_pGraph;
			if(intelligentConnect)
			{
				pGraph->Connect((IPin*) pin1, (IPin*) pin2);
			}
			else if(mediaType != null)
			{
				AM_MEDIA_TYPE mt = mediaType.mt;
				pGraph->ConnectDirect((IPin*) pin1, (IPin*) pin2, &mt);
			}
			else
			{
				pGraph->ConnectDirect((IPin*) pin1, (IPin*) pin2, null);
			}

			// A failed call can still leave the pins joined by an earlier link, so the result is
			// read from the graph itself; this also sets both end pins.
			connected = InternalIsConnected(pin1, pin2);
			connectedIntelligent = connected && intelligentConnect;
			return connected;
		}
	}
}
