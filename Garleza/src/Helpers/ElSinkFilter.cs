using System;
using Garleza.Utilities;
using QuartzTypeLib;

using System.Runtime.InteropServices;

namespace Garleza.Helpers
{
	/// <summary>
	/// El SinkFilter writes data from graph chain into file.
	/// </summary>
	public class ElSinkFilter : SinkFilter
	{
        /// <summary>
        /// Checks whether fltr can be cast to this type, and if yes, casts.
        /// </summary>
        /// <param name="fltr">Filter to be cast</param>
        /// <returns>Null if casting cannot be made, new filter if it can.</returns>
        static public ElSinkFilter CastToMe(Filter fltr)
        {
            // Only an exact match of the sink's class ID is wrapped, anything else gives null.
            Guid clsid = fltr.ClassID;
            if (clsid.Equals(clsidElSink))
            {
                return new ElSinkFilter(fltr);
            }
            return null;
        }

        /// <summary>
        /// Writing mode for El Sink filter
        /// </summary>
        [Flags]
        public enum tWriteMode
        {
            /// <summary>
            /// Sink to null
            /// </summary>
            WriteMode_SinkToNull    = 0x00000000,
            /// <summary>
            /// Overwrite file
            /// </summary>
            WriteMode_Overwrite		= 0x00000001,
            /// <summary>
            /// Append to file
            /// </summary>
            WriteMode_Append		= 0x00000002
        }

        ///<summary>Property describes overwrite file mode</summary>
        public tWriteMode OverwriteFile
        {
            set
            {
                // A new config object is taken on every set and disposed at the end.
                ModuleConfig pCfg = GetConfigInterface();
                // 4CA841F8-9677-4d23-B0BC-D033BB96D8A4
                Guid IID_CFG_PARAM_el_sf_write_mode = new Guid(0x4CA841F8, 0x9677, 0x4d23, 0xb0, 0xbc, 0xd0, 0x33, 0xbb, 0x96, 0xd8, 0xa4);
                // The flags are narrowed to a 16-bit value; a mode above short.MaxValue would
                // throw on conversion.
                pCfg.SetParamValue(ref IID_CFG_PARAM_el_sf_write_mode, System.Convert.ToInt16(value));
                // The value is only applied once it has been committed.
                pCfg.CommitChanges();
                pCfg.Dispose();
            }
        }

        /// <summary>
        /// Class ID of the El Sink filter.
        /// </summary>
        private static Guid clsidElSink = new Guid("cf2521a7-4029-4cc1-8c6e-f82bd82bb343");

        /// <summary>
        /// Gets or sets the name of the file the sink writes.
        /// </summary>
        unsafe public string FileName
        {
            get { return m_pFilter->GetCurFile(); }
            set { m_pFilter->SetFileName(value); }
        }

        /// <summary>
        /// Loads the sink from its component file.
        /// </summary>
        /// <returns>Null where the file is missing or cannot be loaded.</returns>
        static public ElSinkFilter LoadFromFile(string fileName)
        {
            Filter fltr = Filter.LoadFromFile(fileName, ref clsidElSink);
            if (fltr == null)
            {
                return null;
            }
            ElSinkFilter sink = new ElSinkFilter(fltr);
            fltr.Dispose();
            return sink;
        }

        /// <summary>
        /// Creates a new sink from its class ID.
        /// </summary>
        public ElSinkFilter() : base(ref clsidElSink){}

        /// <summary>
        /// Constructor to cast pure Filter into ElSinkFilter.
        ///</summary>
        private ElSinkFilter(Filter fltr) : base(fltr){}

		/// <summary>
		/// Call the Finalizer from the function rather than wait for the GC to handle it.
		/// </summary>
		new public void FinalizeNow()
		{
			// Tell the Garbage Collector not to call the Finalizer
			System.GC.SuppressFinalize(this);
			// Execute the Code for the Finalizer directly
			FinalizerRunner.Run(this);
		}
    }
}
