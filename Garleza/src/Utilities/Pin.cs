using System;
using System.Collections;
using System.Runtime.InteropServices;
using Garleza.Helpers;
using QuartzTypeLib;

namespace Garleza.Utilities
{
	/// <summary>
	/// Media type of a pin or of a connection.
	/// </summary>
	public class MediaType
	{
		/// <summary>
		/// The native media type.
		/// </summary>
		internal AM_MEDIA_TYPE mt;

		/// <summary>
		/// Creates a media type of a major type and a subtype; Guid.Empty stands for any.
		/// </summary>
		public MediaType(Guid majorType, Guid subType)
		{
			mt.majortype = majorType;
			mt.subtype = subType;
		}

		/// <summary>
		/// Gets the major type (video, audio, stream).
		/// </summary>
		public Guid MajorType
		{
			get {return mt.majortype;}
		}

		/// <summary>
		/// Gets the subtype.
		/// </summary>
		public Guid SubType
		{
			get {return mt.subtype;}
		}
	}

	/// <summary>
	/// Pin is an input or output of a filter.
	/// </summary>
	public class Pin : IConnectable
	{
		/// <summary>
		/// Raw COM pointer to the pin.
		/// </summary>
		unsafe internal IPin* m_pPin;

		/// <summary>
		/// Creates another wrapper of the same pin.
		/// </summary>
		unsafe public Pin(Pin pin)
		{
			m_pPin = pin.m_pPin;
			m_pPin->AddRef();
		}

		/// <summary>
		/// Wraps a pin pointer, taking over its reference.
		/// </summary>
		unsafe internal Pin(IPin* pPin)
		{
			m_pPin = pPin;
		}

		/// <summary>
		/// Releases the pin.
		/// </summary>
		unsafe ~Pin()
		{
			if(m_pPin != null)
			{
				m_pPin->Release();
				m_pPin = null;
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
		/// Gets the pin's native interface; the same native pin always gives the same address.
		/// </summary>
		unsafe public static explicit operator IPin*(Pin pin)
		{
			return pin == null ? null : pin.m_pPin;
		}

		/// <summary>
		/// Gets the direction of the pin.
		/// </summary>
		unsafe public PIN_DIRECTION Direction
		{
			get {return m_pPin->QueryDirection();}
		}

		/// <summary>
		/// Gets the program number of a demultiplexer's output pin; 0 for none.
		/// </summary>
		unsafe internal long ProgramNumber
		{
			get {return m_pPin->ProgramNumber();}
		}

		/// <summary>
		/// Determines whether the pin is connected.
		/// </summary>
		unsafe public bool IsConnected
		{
			[return: MarshalAs(UnmanagedType.U1)]
			get
			{
				IPin* pPeer = m_pPin->ConnectedTo();
				if(pPeer == null)
				{
					return false;
				}
				pPeer->Release();
				return true;
			}
		}

		/// <summary>
		/// Gets the connected pin.
		/// </summary>
		/// <returns>Null when the pin is free.</returns>
		unsafe public Pin GetConnectedPin()
		{
			IPin* pPeer = m_pPin->ConnectedTo();
			return pPeer == null ? null : new Pin(pPeer);
		}

		/// <summary>
		/// Gets the filter of the pin.
		/// </summary>
		unsafe public Filter GetOwnerFilter()
		{
			return new Filter(m_pPin->QueryFilter());
		}

		/// <summary>
		/// Gets the list of media types: the connection's when connected, else those the pin
		/// offers or accepts.
		/// </summary>
		unsafe public ArrayList GetMediaTypeList()
		{
			ArrayList list = new ArrayList();
			foreach(AM_MEDIA_TYPE t in m_pPin->EnumMediaTypes())
			{
				list.Add(new MediaType(t.majortype, t.subtype));
			}
			return list;
		}

		/// <summary>
		/// Gets a list holding this pin if it is an input pin.
		/// </summary>
		public ArrayList GetInputPinList()
		{
			return SelfIf(PIN_DIRECTION.PINDIR_INPUT);
		}

		/// <summary>
		/// Gets a list holding this pin if it is an output pin.
		/// </summary>
		public ArrayList GetOutputPinList()
		{
			return SelfIf(PIN_DIRECTION.PINDIR_OUTPUT);
		}

		/// <summary>
		/// A list holding this pin if it has that direction, else an empty list.
		/// </summary>
		private ArrayList SelfIf(PIN_DIRECTION direction)
		{
			ArrayList list = new ArrayList();
			if(Direction == direction)
			{
				list.Add(this);
			}
			return list;
		}
	}
}
