using System;
using System.Runtime.InteropServices;
using QuartzTypeLib;
using Garleza.Utilities;
using System.IO;

namespace Garleza.MediaIndexing
{
	/// <summary>
	/// Provides media file index.
	/// This class provides index, created for the separate stream, such as video stream, audio stream or other.
	/// </summary>
	public abstract class MediaIndex
	{
		/// <summary>
		/// Locks / Unlocks the index entries.
		/// Locking the index entries prevents them from been written with new values.
		/// </summary>
		public abstract bool LockIndex {set;}

		/// <summary>
		/// Gets version of index interface.
		/// This property lets developers know, what functions of the interface can be used.
		/// </summary>
		public abstract long Version{get;}

		/// <summary>
		/// Gets 4-character code.
		/// This property identifies index. It can be used to determine type of index, created for elementary stream (i.e. "MPEG" for MPEG Video Stream.
		/// </summary>
		public abstract string IndexTypeCode{get;}

		/// <summary>
		/// Gets GUID of entry structure.
		/// This property allows to obtain IID of structure, which holds index entries.
		/// So, platform specific structures, deriving from this one, can be handled, e.g. saved into or retrieved from disk.
		/// </summary>
		public abstract ref Guid EntryStructGuid {get;}

		/// <summary>
		/// Gets whether Program Number value is set
		/// </summary>
		public abstract bool IsProgramNumValid {get;}

		/// <summary>
		/// Gets Program Number.
		/// </summary>
		public abstract long ProgramNum {get;}

		/// <summary>
		/// Gets whether PID value is set
		/// </summary>
		public abstract bool IsPIDValid {get;}

		/// <summary>
		/// Gets PID.
		/// </summary>
		public abstract long PID {get;}

		/// <summary>
		/// Gets whether stream ID value is set
		/// </summary>
		public abstract bool IsStreamIdValid {get;}

		/// <summary>
		/// Gets stream ID.
		/// </summary>
		public abstract long StreamId {get;}

		/// <summary>
		/// Gets whether substream ID value is set
		/// </summary>
		public abstract bool IsSubStreamIdVlaid {get;}

		/// <summary>
		/// Gets substream ID.
		/// </summary>
		public abstract long SubStreamId {get;}
		
		/// <summary>
		/// Gets amount of index entries.
		/// </summary>
		public abstract long EntriesCount {get;}

		/// <summary>
		/// Gets entry in the index.
		/// </summary>
		/// <param name="number">Entry number.</param>
		/// <returns>Entry object</returns>
		public abstract IndexEntry GetEntry(long number);

		/// <summary>
		/// Raw COM interface pointer for the index; the caller works with it in unsafe code.
		/// </summary>
		public unsafe abstract IMediaIndex* GetIMediaIndex();
	}

	/// <summary>
	/// Index manager.
	/// </summary>
	public abstract class IndexConfig
	{
		/// <summary>
		/// Hands an index object to the manager that is to use it.
		/// </summary>
		public abstract void UseIndex(MediaIndex pIndex);
		/// <summary>
		/// Asks the manager whether an index can be used; the result is not returned here.
		/// </summary>
		public abstract void CanUseIndex();
	}
}
