using System;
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

		/// <summary>
		/// ID of the entry structure, returned by reference.
		/// </summary>
		private Guid entryStructGuid;

		/// <summary>
		/// Wraps an index interface, taking over its reference.
		/// </summary>
		unsafe internal InternalMediaIndex(IMediaIndex* pMediaIndex)
		{
			m_pMediaIndex = pMediaIndex;
			entryStructGuid = m_pMediaIndex->GetEntryStructGuid();
		}

		/// <summary>
		/// Releases the index interface.
		/// </summary>
		unsafe ~InternalMediaIndex()
		{
			if(m_pMediaIndex != null)
			{
				m_pMediaIndex->Release();
				m_pMediaIndex = null;
			}
		}

		#region Interface Implementations

		/// <summary>
		/// Locks / Unlocks the index entries.
		/// </summary>
		unsafe public override bool LockIndex
		{
			set {m_pMediaIndex->Lock(value);}
		}

		/// <summary>
		/// Gets version of index interface.
		/// </summary>
		unsafe public override long Version
		{
			get {return m_pMediaIndex->GetVersion();}
		}

		/// <summary>
		/// Gets 4-character code of the index.
		/// </summary>
		unsafe public override string IndexTypeCode
		{
			get {return m_pMediaIndex->GetIndexTypeCode();}
		}

		/// <summary>
		/// Gets GUID of entry structure.
		/// </summary>
		public override ref Guid EntryStructGuid
		{
			get {return ref entryStructGuid;}
		}

		/// <summary>
		/// Gets whether Program Number value is set
		/// </summary>
		public override bool IsProgramNumValid {get {return ProgramNum >= 0;}}

		/// <summary>
		/// Gets Program Number; -1 when not set.
		/// </summary>
		unsafe public override long ProgramNum {get {return m_pMediaIndex->GetProgramNumber();}}

		/// <summary>
		/// Gets whether PID value is set
		/// </summary>
		public override bool IsPIDValid {get {return PID >= 0;}}

		/// <summary>
		/// Gets PID; -1 when not set.
		/// </summary>
		unsafe public override long PID {get {return m_pMediaIndex->GetPID();}}

		/// <summary>
		/// Gets whether stream ID value is set
		/// </summary>
		public override bool IsStreamIdValid {get {return StreamId >= 0;}}

		/// <summary>
		/// Gets stream ID; -1 when not set.
		/// </summary>
		unsafe public override long StreamId {get {return m_pMediaIndex->GetStreamId();}}

		/// <summary>
		/// Gets whether substream ID value is set
		/// </summary>
		public override bool IsSubStreamIdVlaid {get {return SubStreamId >= 0;}}

		/// <summary>
		/// Gets substream ID; -1 when not set.
		/// </summary>
		unsafe public override long SubStreamId {get {return m_pMediaIndex->GetSubStreamId();}}

		/// <summary>
		/// Gets amount of index entries.
		/// </summary>
		unsafe public override long EntriesCount
		{
			get {return m_pMediaIndex->GetEntriesCount();}
		}

		/// <summary>
		/// Gets entry in the index.
		/// </summary>
		unsafe public override IndexEntry GetEntry(long number)
		{
			long position;
			int code;
			m_pMediaIndex->GetEntry(number, out position, out code);
			return new IndexEntry(position, (IndexEntryType) code);
		}

		///<summary>Returns an IMediaIndex interface of index object.</summary>
		unsafe public override IMediaIndex* GetIMediaIndex()
		{
			// Returns the stored pointer as it is, with no AddRef, so the caller must not
			// release it.
			return m_pMediaIndex;
		}


		#endregion
	}

}
