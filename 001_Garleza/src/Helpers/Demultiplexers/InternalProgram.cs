using System.Collections;

namespace Garleza.Helpers.Demultiplexers
{
	/// <summary>
	/// Program is the byte-stream, which consists of audio/video/subtitles.
	/// </summary>
	internal class InternalProgram : Program
	{
		#region Interface Implementations

		/// <summary>
		/// Gets list of pin objects.
		/// </summary>
		public override ArrayList PinList{get {return pinList;}}


		#endregion

		/// <summary>
		/// Pins of the demuxer that belong to this program.
		/// </summary>
		private ArrayList pinList;
	}
}
