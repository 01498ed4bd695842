/*
 * Tests that run whole graphs through the Garleza wrappers: a player that is played, paused and
 * sought, and an encoder graph built by the nested Encode helper. Encode links a file source
 * through a demultiplexer, decoder, AVC encoder and multiplexer to a sink writing a temporary
 * file. It also switches off the reference clock, and its Run is expected to push the whole chosen
 * range before Stop, then reads the file back.
 */
using System;
using System.Collections;
using System.IO;
using System.Linq;
using System.Threading;
using Garleza.Encoder;
using Garleza.Helpers;
using Garleza.Player;
using Garleza.Utilities;
using Xunit;

namespace Garleza.Tests
{
	/// <summary>Running graphs: the player, the encoder graph, notifications and the sink's write modes.</summary>
	public class RunningGraphTests
	{
		/// <summary>
		/// One frame in 100-nanosecond units at 25 frames a second; the tests expect each 4096-byte
		/// block of the input to last one frame.
		/// </summary>
		const long Frame = 400000;
		static Guid Decoder = ConnectionTests.Mpeg2Decoder, Demux = ConnectionTests.PullDemux,
			Avc = new Guid("e09edec9-05e3-4aaa-9554-149f94c24780"),
			Muxer = new Guid("33750BFD-8865-47F9-A6E8-9B4D24487025"),
			EncodedFrames = new Guid("1C914EB0-018E-4DE5-B2DF-285618A16750");

		/// <summary>An encoder graph: source, demultiplexer, decoder, AVC encoder, multiplexer, sink.</summary>
		class Encode
		{
			public EncoderGraph Graph = new EncoderGraph();
			public Filter Encoder = new Filter(ref Avc);
			public ElSinkFilter Sink = new ElSinkFilter();
			public string Input = ConnectionTests.MediaFile(40960), Output = Path.GetTempFileName();
			public int Completed;

			public Encode()
			{
				Filter source = Graph.AddSourceFilter(Input, "Source");
				Assert.NotNull(Connection.CreateNewConnection(Graph, source,
					new ArrayList {new Filter(ref Demux), new Filter(ref Decoder), Encoder, new Filter(ref Muxer)}, Sink, null, false));
				Sink.FileName = Output;
				Graph.SetSyncSource(null);
				Graph.EncodeComplete += delegate { ++Completed; };
			}

			public byte[] Run(long start, long stop)
			{
				Graph.SetPositions(start, stop);
				Graph.Start();
				Graph.Stop();
				return File.ReadAllBytes(Output);
			}
		}

		[Fact]
		public void PlayerRunsAndSeeks()
		{
			GenericPlayer player = new GenericPlayer();
			player.RenderFile(ConnectionTests.MediaFile(409600));
			Assert.Equal(100 * Frame, player.Duration);

			player.Play();
			Thread.Sleep(200);
			// 200 ms is about five frames; the upper bound of 50 frames leaves room for a slow
			// start.
			Assert.InRange(player.Position, 1, 50 * Frame);

			player.Pause();
			player.Position = 60 * Frame;
			Assert.Equal(60 * Frame, player.Position);
		}

		[Fact]
		public void EncoderGraphWritesChosenRangeAndCompletes()
		{
			Encode e = new Encode();

			// Start 2 and stop 5 frames take the blocks whose start lies in [2, 5) frames: blocks
			// 2, 3 and 4, which are input bytes 8192 to 20479.
			byte[] written = e.Run(2 * Frame, 5 * Frame);

			Assert.Equal(File.ReadAllBytes(e.Input).Skip(2 * 4096).Take(3 * 4096), written);
			Assert.Equal(1, e.Completed);
		}

		[Fact]
		public void StopBeforeStartWritesNothing()
		{
			Encode e = new Encode();
			// With the stop ahead of the start no block falls in the range, so the empty temporary
			// file stays empty.
			Assert.Empty(e.Run(5 * Frame, 2 * Frame));
		}

		[Fact]
		public void RegisteredListenerHearsFrameCountUnregisteredHearsNothing()
		{
			Encode e = new Encode();
			ModuleConfig config = e.Encoder.GetConfigInterface();
			ModuleCallbackNotify heard = new ModuleCallbackNotify(), dropped = new ModuleCallbackNotify();
			int notes = 0, droppedNotes = 0;
			heard.ModuleNotify += id => { if(id == EncodedFrames) ++notes; };
			dropped.ModuleNotify += id => ++droppedNotes;
			config.RegisterForNotifies(heard);
			config.RegisterForNotifies(dropped);
			config.UnRegisterFromNotifies(dropped);

			e.Run(0, 4 * Frame);

			// Frames 0 to 3 each pass the encoder once, one notification each, and reading the
			// parameter back gives the same count.
			Assert.Equal(4, notes);
			Assert.Equal(4, config.GetParamValue(ref EncodedFrames, null));
			Assert.Equal(0, droppedNotes);
		}

		[Fact]
		public void SinkOverwritesAppendsOrWritesNothingAsSet()
		{
			Encode e = new Encode();
			e.Sink.OverwriteFile = ElSinkFilter.tWriteMode.WriteMode_Append;
			// Appending one frame twice to the empty file gives two blocks, and overwriting with
			// two frames gives two again; writing to null with three frames leaves the file as the
			// last run left it.
			e.Run(0, 1 * Frame);
			Assert.Equal(2 * 4096, e.Run(0, 1 * Frame).Length);

			e.Sink.OverwriteFile = ElSinkFilter.tWriteMode.WriteMode_Overwrite;
			Assert.Equal(2 * 4096, e.Run(0, 2 * Frame).Length);

			e.Sink.OverwriteFile = ElSinkFilter.tWriteMode.WriteMode_SinkToNull;
			Assert.Equal(2 * 4096, e.Run(0, 3 * Frame).Length);
		}
	}
}
