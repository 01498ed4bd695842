/*
 * These tests check that Connection.CreateNewConnection links a source through optional
 * intermediate filters to a sink, leaves no link behind when it fails, and adds a decoder only
 * under intelligent connect. They also check that the CastToMe methods wrap only their own filter
 * class, and that a PullDemuxer lists its program and pins. The connection tests each build their
 * own Graph and add a source filter over a file written by MediaFile.
 */
using System;
using System.Collections;
using System.IO;
using Garleza.Helpers;
using Garleza.Helpers.Decoders;
using Garleza.Helpers.Demultiplexers;
using Garleza.Utilities;
using Xunit;

namespace Garleza.Tests
{
	/// <summary>Connecting filters and typed filters.</summary>
	public class ConnectionTests
	{
		/// <summary>Class ids of the host's filters.</summary>
		internal static Guid InfTee = new Guid("D098F8A1-145E-4e45-87E4-8743AA1068BA"),
			PullDemux = new Guid("136dcbf5-3874-4b70-ae3e-15997d6334f7"),
			Mp4Demux = new Guid("9A79C4D0-84CC-46f3-824C-BC5793D5596C"),
			Mpeg2Decoder = new Guid("BC4EB321-771F-4e9f-AF67-37C631ECA106"),
			Vmr9 = new Guid("6bc1cffa-8fc1-4261-ac22-cfb4cc38db50");

		/// <summary>A temporary file of n bytes, each its index modulo 251.</summary>
		internal static string MediaFile(int n)
		{
			// GetTempFileName already creates an empty file, which WriteAllBytes then overwrites.
			string name = Path.GetTempFileName();
			byte[] data = new byte[n];
			for(int i = 0; i < n; ++i)
			{
				// The pattern repeats every 251 bytes: byte 250 holds 250, byte 251 holds 0 and
				// byte 300 holds 49.
				data[i] = (byte) (i % 251);
			}
			File.WriteAllBytes(name, data);
			return name;
		}

		/// <summary>Whether any pin of the filters is connected.</summary>
		static bool AnyLinked(params Filter[] filters)
		{
			// Both directions are checked, so a filter linked only on its input side still counts;
			// an empty argument list gives false.
			foreach(Filter f in filters)
			{
				foreach(Pin p in f.GetInputPinList()) if(p.IsConnected) return true;
				foreach(Pin p in f.GetOutputPinList()) if(p.IsConnected) return true;
			}
			return false;
		}

		[Fact]
		public void ChainLinksSourceThroughIntermediateToSinkAndComesApart()
		{
			Graph g = new Graph();
			Filter source = g.AddSourceFilter(MediaFile(10000), "Source");
			Filter tee = new Filter(ref InfTee);
			ElSinkFilter sink = new ElSinkFilter();

			// A null media type with intelligent connect off means each pair of pins is joined by
			// ConnectDirect with no type.
			Connection c = Connection.CreateNewConnection(g, source, new ArrayList {tee}, sink, null, false);

			Assert.True(c.IsConnected);
			ArrayList chain = c.IntermediateFilterList;
			Assert.Single(chain);
			Assert.Equal(InfTee, (chain[0] as Filter).ClassID);
			Assert.Equal("Source", c.SourcePin.GetOwnerFilter().Name);
			Assert.Equal(sink.ClassID, c.SinkPin.GetOwnerFilter().ClassID);

			// After the chain is taken apart, no pin of the source, the tee or the sink may stay
			// connected.
			c.DisconnectFiltersInChain();
			Assert.False(AnyLinked(source, tee, sink));
		}

		[Fact]
		public void ChainThatCannotConnectGivesNullAndLeavesNoLink()
		{
			Graph g = new Graph();
			Filter source = g.AddSourceFilter(MediaFile(10000), "Source");
			Filter tee = new Filter(ref InfTee);
			Filter renderer = new Filter(ref Vmr9);

			// The tee passes a byte stream on, which the video renderer does not take.
			Assert.Null(Connection.CreateNewConnection(g, source, new ArrayList {tee}, renderer, null, false));
			// A failed chain must not keep a partial link, such as the source still joined to the
			// tee.
			Assert.False(AnyLinked(source, tee, renderer));
		}

		[Fact]
		public void DirectLinkOfWrongTypeFailsWhereIntelligentOneAddsDecoder()
		{
			Graph g = new Graph();
			Filter source = g.AddSourceFilter(MediaFile(10000), "Source");
			Filter demux = new Filter(ref PullDemux);
			Filter renderer = new Filter(ref Vmr9);
			// Linking the source to the demultiplexer first is what gives it the output pin taken
			// on the next line.
			Assert.NotNull(Connection.CreateNewConnection(g, source, new ArrayList(), demux, null, false));
			Pin video = demux.GetOutputPinList()[0] as Pin;

			// Direct links fail both without a media type and with the given one.
			Assert.Null(Connection.CreateNewConnection(g, video, new ArrayList(), renderer, null, false));
			Assert.Null(Connection.CreateNewConnection(g, video, new ArrayList(), renderer,
				new MediaType(new Guid("73646976-0000-0010-8000-00aa00389b71"), Guid.Empty), false));

			// With intelligent connect the graph inserts a decoder, which the connection then
			// reports as its intermediate filter.
			Connection c = Connection.CreateNewConnection(g, video, new ArrayList(), renderer, null, true);
			Assert.NotNull(c);
			Assert.Equal(Mpeg2Decoder, (c.IntermediateFilterList[0] as Filter).ClassID);
		}

		[Fact]
		public void CastToMeWrapsOnlyItsOwnClass()
		{
			Filter decoder = new Filter(ref Mpeg2Decoder);
			Filter mp4 = new Filter(ref Mp4Demux);
			Filter pull = new Filter(ref PullDemux);
			Filter sink = new ElSinkFilter();

			Assert.NotNull(EM2VideoDecoder.CastToMe(decoder));
			Assert.Null(EM2VideoDecoder.CastToMe(sink));
			Assert.NotNull(MP4Demuxer.CastToMe(mp4));
			Assert.Null(MP4Demuxer.CastToMe(pull));
			Assert.NotNull(PullDemuxer.CastToMe(pull));
			Assert.Null(PullDemuxer.CastToMe(mp4));
			Assert.NotNull(ElSinkFilter.CastToMe(sink));
			Assert.Null(ElSinkFilter.CastToMe(decoder));
		}

		[Fact]
		public void PullDemuxerListsItsProgramWithItsPins()
		{
			Guid id = PullDemux;
			PullDemuxer demux = PullDemuxer.CastToMe(new Filter(ref id));

			ArrayList programs = demux.ProgramList;

			// Assert.Single both checks that there is one program and returns it.
			Program program = Assert.Single(programs.ToArray()) as Program;
			Assert.Equal(1, program.Id);
			Assert.Equal(2, program.PinList.Count);
			Assert.IsType<DemuxerOutputPin>(program.PinList[0]);
			// An MP4Demuxer gives a null program list here rather than an empty one.
			Assert.Null(MP4Demuxer.CastToMe(new Filter(ref Mp4Demux)).ProgramList);
		}
	}
}
