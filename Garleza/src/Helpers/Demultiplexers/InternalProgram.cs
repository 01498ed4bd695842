using System.Collections;

namespace Garleza.Helpers.Demultiplexers
{
	/// <summary>
	/// Program is the byte-stream, which consists of audio/video/subtitles.
	/// </summary>
	internal class InternalProgram : Program
	{
		/// <summary>
		/// Creates a program of a number with its pins.
		/// </summary>
		public InternalProgram(long id, ArrayList pins)
		{
			programId = id;
			pinList = pins;
		}

		#region Interface Implementations

		/// <summary>
		/// Gets the program number.
		/// </summary>
		public override long Id{get {return programId;}}

		/// <summary>
		/// Gets list of pin objects.
		/// </summary>
		public override ArrayList PinList{get {return pinList;}}


		#endregion

		/// <summary>
		/// Pins of the demuxer that belong to this program.
		/// </summary>
		private ArrayList pinList;

		/// <summary>
		/// The program number.
		/// </summary>
		private long programId;
	}
}
