using System;
using System.Collections;
using QuartzTypeLib;
using Garleza.Utilities;
using Garleza.Helpers;

namespace Garleza.Helpers.Demultiplexers
{
	/// <summary>
	/// Program is the byte-stream, which consists of audio/video/subtitles.
	/// </summary>
	public abstract class Program
	{
		/// <summary>
		/// Gets list of pin objects.
		/// </summary>
		public abstract ArrayList PinList{get;}

		/// <summary>
		/// Gets the program number.
		/// </summary>
		public abstract long Id { get;}
	}

	/// <summary>
	/// Demultiplexer output pin - with index settings
	/// </summary>
	public class DemuxerOutputPin : Pin
	{
		#region Constructors

		/// <summary>
		/// Constructor for internal use.
		/// </summary>
		public DemuxerOutputPin(Pin pin) : base(pin){}
        #endregion //Constructors
        /// <summary>
        /// Call the Finalizer from the function rather than wait for the GC to handle it.
        /// </summary>
        public void FinalizeNow()
        {
            // Tell the Garbage Collector not to call the Finalizer
            System.GC.SuppressFinalize(this);
            // Execute the Code for the Finalizer directly
            FinalizerRunner.Run(this);
        } 	
	}
}
