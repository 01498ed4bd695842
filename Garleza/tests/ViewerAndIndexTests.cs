/*
 * Tests for the renderer's video size and image saving, the index reader over a built MPEG byte
 * stream, the graph viewer's list and a channel's connection lookups. Demuxed links a file source
 * straight to a pull demultiplexer, and Output picks an output pin by position.
 */
using System;
using System.Collections;
using System.Linq;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Garleza.Helpers;
using Garleza.MediaIndexing;
using Garleza.Player;
using Garleza.Utilities;
using Xunit;

namespace Garleza.Tests
{
	/// <summary>Renderer video properties, media indexes, graph viewer, channels.</summary>
	public class ViewerAndIndexTests
	{
		static Guid Tee = ConnectionTests.InfTee, Vmr9 = ConnectionTests.Vmr9,
			AudioRenderer = new Guid("79376820-07D0-11CF-A24D-0020AFD79767");

		/// <summary>A graph with a file source linked to a pull demultiplexer.</summary>
		static Graph Demuxed(out Filter demux)
		{
			Graph g = new Graph();
			Filter source = g.AddSourceFilter(ConnectionTests.MediaFile(40960), "Source");
			Guid id = ConnectionTests.PullDemux;
			demux = new Filter(ref id);
			// The result is not checked here; callers then link demultiplexer pin 0 to video
			// renderers and pin 1 to audio renderers.
			Connection.CreateNewConnection(g, source, new ArrayList(), demux, null, false);
			return g;
		}

		static Pin Output(Filter f, int i)
		{
			return f.GetOutputPinList()[i] as Pin;
		}

		[Fact]
		public void RendererGivesVideoSizeAndSavesImage()
		{
			Filter demux;
			Graph g = Demuxed(out demux);
			Filter renderer = new Filter(ref Vmr9);
			Connection.CreateNewConnection(g, Output(demux, 0), new ArrayList(), renderer, null, true);

			BasicVideo video = VideoRendererFilter.CastToMe(renderer).GetBasicVideo();
			string image = Path.GetTempFileName();

			Assert.Equal(new Size(720, 576), video.GetVideoSize());
			Assert.True(video.SaveCurrentImage(image));
			using(Image saved = Image.FromFile(image))
			{
				Assert.Equal(new Size(720, 576), saved.Size);
			}
			// A second Dispose must not throw.
			video.Dispose();
			video.Dispose();
		}

		[Fact]
		public void IndexOfMpegVideoStreamHoldsStartCodePositions()
		{
			// Four start codes 00 00 01 xx go at offsets 0, 12, 20 and 40, each followed by one
			// 0x55 byte; the two leading zeros come from the zero-filled array.
			byte[] stream = new byte[64];
			int[] at = {0, 12, 20, 40};
			byte[] codes = {0xB3, 0xB8, 0x00, 0x00};
			for(int i = 0; i < at.Length; ++i)
			{
				stream[at[i] + 2] = 1;
				stream[at[i] + 3] = codes[i];
				stream[at[i] + 4] = 0x55;
			}
			string file = Path.GetTempFileName();
			File.WriteAllBytes(file, stream);

			IndexReader reader = new IndexReader(file);
			Assert.Equal(file, reader.MediaFileName);
			Assert.Equal("MPGV", reader.MediaFileTypeCode);
			Assert.Equal(1, reader.IndexesCount);
			MediaIndex index = reader.GetMediaIndex(0);
			Assert.Equal("MPEG", index.IndexTypeCode);
			Assert.True(index.IsStreamIdValid);
			Assert.False(index.IsPIDValid);
			Assert.Equal(4, index.EntriesCount);
			// Entries keep the offset of the start code and its kind: 0xB8 at 12 is expected as a
			// group of pictures, 0x00 at 20 as a picture.
			Assert.Equal(20, index.GetEntry(2).Position);
			Assert.Equal(IndexEntryType.Picture, index.GetEntry(2).Type);
			Assert.Equal(IndexEntryType.GroupOfPictures, index.GetEntry(1).Type);
			// A missing index file is refused with an exception and leaves the file name and the
			// indexes as they were.
			Assert.Throws<FileNotFoundException>(() => reader.IndexFileName = file + ".missing");
			Assert.Equal(file, reader.IndexFileName);
			Assert.Equal(1, reader.IndexesCount);
			reader.Dispose();
		}

		[Fact]
		public void ReaderOfMissingFileLeavesNothingToFinalize()
		{
			Assert.Throws<FileNotFoundException>(() => new IndexReader(Path.Combine(Path.GetTempPath(), "missing.mpg")));
			// Forces collection and finalizers so that anything the failed constructor left to
			// finalize runs inside this test.
			GC.Collect();
			GC.WaitForPendingFinalizers();
		}

		[Fact]
		public void FileWithoutStartCodesHasNoIndexes()
		{
			IndexReader reader = new IndexReader(ConnectionTests.MediaFile(100));
			Assert.Equal(0, reader.IndexesCount);
			// An index number out of range gives null instead of throwing.
			Assert.Null(reader.GetMediaIndex(0));
		}

		[Fact]
		public void GraphViewerListsFiltersAndLinks()
		{
			Filter demux;
			Graph g = Demuxed(out demux);
			Form owner = new Form();
			owner.Show();

			GraphViewer viewer = new GraphViewer();
			viewer.Build(g, owner.Handle);
			// The viewer is expected to open as the owner's first owned form, with its list box as
			// the first control.
			ListBox list = owner.OwnedForms[0].Controls[0] as ListBox;
			Assert.Contains("Source", list.Items.Cast<string>());
			Assert.Contains("    Output -> Pull Demultiplexer : Input", list.Items.Cast<string>());

			g.RemoveFilter(demux);
			// Update rebuilds the list from the graph, so the removed demultiplexer's entry is
			// gone.
			viewer.Update();
			Assert.DoesNotContain("Pull Demultiplexer", list.Items.Cast<string>());
			viewer.Dispose();
			owner.Close();
		}

		[Fact]
		public void ChannelFindsVideoAndAudioConnectionsAndDestroysChains()
		{
			Filter demux;
			Graph g = Demuxed(out demux);
			Filter tee = new Filter(ref Tee);
			Connection.CreateNewConnection(g, Output(demux, 0), new ArrayList(), tee, null, false);
			Channel channel = new Channel(g);
			channel.ConnectionList.Add(Connection.CreateNewConnection(g, tee, new ArrayList(), new Filter(ref Vmr9), null, true));
			channel.ConnectionList.Add(Connection.CreateNewConnection(g, Output(demux, 1), new ArrayList(), new Filter(ref AudioRenderer), null, true));
			channel.ConnectionList.Add(Connection.CreateNewConnection(g, tee, new ArrayList(), new Filter(ref Vmr9), null, true));

			// The list holds tee to video, demultiplexer to audio, then tee to video again. View
			// numbers count only video connections from 0, so view 1 is list index 2 and view 2
			// gives -1. Audio 0 is list index 1.
			Assert.Equal(2, channel.GetConnectionIndexByPlayerViewNumber(1));
			Assert.Equal(-1, channel.GetConnectionIndexByPlayerViewNumber(2));
			Assert.Equal(1, channel.GetConnectionIndexByPlayerAudioNumber(0));

			// Destroy is expected to remove the renderers the channel's connections added and to
			// keep the filters linked beforehand, in the order they were added.
			channel.Destroy();
			ArrayList left = new ArrayList();
			g.GetFilterList(left);
			Assert.Equal(new[] {"Source", "Pull Demultiplexer", "Infinite Pin Tee Filter"},
				left.Cast<Filter>().Select(f => f.Name).ToArray());
		}

		[Fact]
		public void ChannelOfAudioConnectionsHasNoPlayerView()
		{
			Filter demux;
			Graph g = Demuxed(out demux);
			Channel channel = new Channel(g);
			channel.ConnectionList.Add(Connection.CreateNewConnection(g, Output(demux, 1), new ArrayList(), new Filter(ref AudioRenderer), null, true));

			// With only an audio connection even view 0 is missing.
			Assert.Equal(-1, channel.GetConnectionIndexByPlayerViewNumber(0));
		}
	}
}
