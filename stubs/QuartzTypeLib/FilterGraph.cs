// Stand-in for the host's graph manager (filter graph, media control, seeking). See Host.cs.
using System;
using System.Collections.Generic;
using System.Diagnostics;

namespace QuartzTypeLib
{
	/// <summary>The states of a graph.</summary>
	public enum FilterState
	{
		/// <summary>Stopped.</summary>
		State_Stopped = 0,
		/// <summary>Paused.</summary>
		State_Paused = 1,
		/// <summary>Running.</summary>
		State_Running = 2
	}

	/// <summary>The automation interface that runs, pauses and stops a graph.</summary>
	public interface IMediaControl
	{
		/// <summary>Runs the graph.</summary>
		void Run();
		/// <summary>Pauses the graph.</summary>
		void Pause();
		/// <summary>Stops the graph.</summary>
		void Stop();
		/// <summary>The graph's state.</summary>
		void GetState(int msTimeout, out int pfs);
	}

	/// <summary>
	/// The graph manager: holds filters, links their pins directly or through other filters,
	/// runs them, and seeks. With a reference clock the position moves with time and rate; with
	/// none a run goes through the chosen range at once.
	/// </summary>
	public sealed class FilterGraph : HostObject, IMediaControl
	{
		/// <summary>The filters in the graph.</summary>
		public readonly List<HostFilter> Filters = new List<HostFilter>();
		/// <summary>The state.</summary>
		private FilterState state = FilterState.State_Stopped;
		/// <summary>Whether a reference clock is used.</summary>
		private bool useClock = true;
		/// <summary>Position when the clock last started or the graph last sought.</summary>
		private long basePosition;
		/// <summary>The stop position; -1 means the duration.</summary>
		private long stopPosition = -1;
		/// <summary>Playback rate.</summary>
		private double rate = 1.0;
		/// <summary>Time since basePosition while running with a clock.</summary>
		private readonly Stopwatch clock = new Stopwatch();
		/// <summary>Whether the stop position was reached since the last run.</summary>
		private bool complete;

		#region Filters

		/// <summary>Adds a filter under a name not yet used in the graph.</summary>
		public int AddFilter(HostFilter filter, string name)
		{
			if(filter.Graph != null)
			{
				return ParamTable.E_INVALIDARG;
			}
			string first = string.IsNullOrEmpty(name) ? "Filter" : name;
			string unique = first;
			for(int i = 1; Find(unique) != null; ++i)
			{
				unique = first + " " + i.ToString("0000");
			}
			filter.Name = unique;
			filter.Graph = this;
			Filters.Add(filter);
			if(state != FilterState.State_Stopped)
			{
				filter.Activate();
			}
			return ParamTable.S_OK;
		}

		/// <summary>Removes a filter and its links.</summary>
		public int RemoveFilter(HostFilter filter)
		{
			if(!Filters.Contains(filter))
			{
				return ParamTable.E_INVALIDARG;
			}
			foreach(HostPin p in filter.Pins.ToArray())
			{
				Disconnect(p);
			}
			if(state != FilterState.State_Stopped)
			{
				filter.Deactivate();
			}
			Filters.Remove(filter);
			filter.Graph = null;
			return ParamTable.S_OK;
		}

		/// <summary>The filter of that name, or null.</summary>
		public HostFilter Find(string name)
		{
			return Filters.Find(f => f.Name == name);
		}

		/// <summary>Adds a file source for a file, which must exist.</summary>
		public HostFilter AddSourceFilter(string fileName, string name)
		{
			HostFilter source = new FileSourceFilter(fileName);
			AddFilter(source, name);
			return source;
		}

		#endregion

		#region Links

		/// <summary>Links two free pins of this graph directly, with the given media type or any that both take.</summary>
		public bool ConnectDirect(HostPin output, HostPin input, AM_MEDIA_TYPE? type)
		{
			if(output.Direction != PIN_DIRECTION.PINDIR_OUTPUT || input.Direction != PIN_DIRECTION.PINDIR_INPUT
				|| output.Peer != null || input.Peer != null || output.Filter.Graph != this
				|| input.Filter.Graph != this || output.Filter == input.Filter)
			{
				return false;
			}
			foreach(AM_MEDIA_TYPE t in output.CurrentTypes)
			{
				if((type == null || MediaTypes.Fits(type.Value, t)) && input.Accepts(t))
				{
					output.Peer = input;
					input.Peer = output;
					output.ConnectionType = t;
					input.ConnectionType = t;
					output.Filter.Linked(output);
					input.Filter.Linked(input);
					return true;
				}
			}
			return false;
		}

		/// <summary>Unlinks a pin and its peer.</summary>
		public int Disconnect(HostPin pin)
		{
			HostPin peer = pin.Peer;
			if(peer == null)
			{
				return 1;
			}
			pin.Peer = null;
			peer.Peer = null;
			pin.Filter.Unlinked(pin);
			peer.Filter.Unlinked(peer);
			return ParamTable.S_OK;
		}

		/// <summary>
		/// Intelligent connection: directly, else through filters already in the graph, then
		/// through filters of the registry, added as needed and removed again on failure.
		/// </summary>
		public bool Connect(HostPin output, HostPin input)
		{
			return Connect(output, input, 0);
		}

		/// <summary>Intelligent connection at a depth of intermediate filters.</summary>
		private bool Connect(HostPin output, HostPin input, int depth)
		{
			if(ConnectDirect(output, input, null))
			{
				return true;
			}
			if(depth >= 3 || output.Peer != null || input.Peer != null)
			{
				return false;
			}
			return TryThrough(output, depth, input.Filter, delegate(HostFilter middle)
			{
				foreach(HostPin next in middle.PinsOf(PIN_DIRECTION.PINDIR_OUTPUT))
				{
					if(next.Peer == null && Connect(next, input, depth + 1))
					{
						return true;
					}
				}
				return false;
			});
		}

		/// <summary>Renders an output pin down to renderers, through the graph's filters and then the registry's.</summary>
		public bool Render(HostPin output)
		{
			return Render(output, 0);
		}

		/// <summary>Renders at a depth of intermediate filters.</summary>
		private bool Render(HostPin output, int depth)
		{
			if(output.Peer != null || depth > 5)
			{
				return false;
			}
			return TryThrough(output, depth, null, delegate(HostFilter next)
			{
				List<HostPin> outputs = next.PinsOf(PIN_DIRECTION.PINDIR_OUTPUT);
				bool rendered = outputs.Count == 0;
				foreach(HostPin p in outputs)
				{
					if(p.Peer == null && Render(p, depth + 1))
					{
						rendered = true;
					}
				}
				return rendered;
			});
		}

		/// <summary>
		/// Links the output to a free input of each candidate filter in turn (the graph's, the
		/// most recently added first, then the registry's) until the rest of the path succeeds;
		/// each failed try is undone.
		/// </summary>
		private bool TryThrough(HostPin output, int depth, HostFilter target, Func<HostFilter, bool> rest)
		{
			List<HostFilter> candidates = Filters.FindAll(f => f != output.Filter && f != target);
			candidates.Reverse();
			int inGraph = candidates.Count;
			foreach(Registry.Template t in Registry.Intermediates)
			{
				candidates.Add(t.Make());
			}
			for(int i = 0; i < candidates.Count; ++i)
			{
				HostFilter f = candidates[i];
				HostPin free = f.PinsOf(PIN_DIRECTION.PINDIR_INPUT).Find(p => p.Peer == null
					&& Array.Exists(output.CurrentTypes, t => p.Accepts(t)));
				if(free == null)
				{
					continue;
				}
				if(i >= inGraph)
				{
					AddFilter(f, f.Name);
				}
				if(ConnectDirect(output, free, null))
				{
					if(rest(f))
					{
						return true;
					}
					Disconnect(output);
				}
				if(i >= inGraph)
				{
					RemoveFilter(f);
				}
			}
			return false;
		}

		#endregion

		#region Running

		/// <summary>Uses a reference clock, or none.</summary>
		public void SetSyncSource(bool clockUsed)
		{
			basePosition = CurrentPosition;
			useClock = clockUsed;
		}

		/// <summary>Leaves the stopped state: every filter becomes active.</summary>
		private void Activate()
		{
			if(state == FilterState.State_Stopped)
			{
				foreach(HostFilter f in Filters.ToArray())
				{
					f.Activate();
				}
			}
		}

		/// <summary>Runs; with no clock the range from the position to the stop position goes through at once.</summary>
		public void Run()
		{
			Activate();
			state = FilterState.State_Running;
			complete = false;
			if(useClock)
			{
				clock.Restart();
				return;
			}
			long stop = StopPosition;
			foreach(HostFilter f in Filters.ToArray())
			{
				FileSourceFilter source = f as FileSourceFilter;
				if(source != null)
				{
					source.Push(basePosition, stop);
				}
			}
			basePosition = Math.Max(basePosition, stop);
			complete = true;
		}

		/// <summary>Pauses; the position stays where it is.</summary>
		public void Pause()
		{
			basePosition = CurrentPosition;
			clock.Reset();
			Activate();
			state = FilterState.State_Paused;
		}

		/// <summary>Stops every filter.</summary>
		public void Stop()
		{
			basePosition = CurrentPosition;
			clock.Reset();
			if(state != FilterState.State_Stopped)
			{
				foreach(HostFilter f in Filters.ToArray())
				{
					f.Deactivate();
				}
			}
			state = FilterState.State_Stopped;
		}

		/// <summary>The state.</summary>
		public void GetState(int msTimeout, out int pfs)
		{
			pfs = (int) state;
		}

		/// <summary>Whether the stop position was reached since the last run.</summary>
		public bool IsComplete
		{
			get
			{
				Advance();
				return complete;
			}
		}

		#endregion

		#region Seeking

		/// <summary>The length of the longest source's stream.</summary>
		public long Duration
		{
			get
			{
				long d = 0;
				foreach(HostFilter f in Filters)
				{
					FileSourceFilter s = f as FileSourceFilter;
					if(s != null)
					{
						d = Math.Max(d, s.Duration);
					}
				}
				return d;
			}
		}

		/// <summary>The stop position: the duration unless one was set.</summary>
		public long StopPosition
		{
			get { return stopPosition < 0 ? Duration : stopPosition; }
			set { stopPosition = value; }
		}

		/// <summary>The position; with a clock it moves with time and rate, between 0 and the stop position.</summary>
		public long CurrentPosition
		{
			get { return Advance(); }
			set
			{
				basePosition = Math.Max(0, Math.Min(value, Duration));
				if(clock.IsRunning)
				{
					clock.Restart();
				}
			}
		}

		/// <summary>
		/// The position now: with a running clock it moves with time and rate; reaching the stop
		/// position (or 0 backwards) stops the clock there and completes the graph.
		/// </summary>
		private long Advance()
		{
			if(!clock.IsRunning)
			{
				return basePosition;
			}
			long p = basePosition + (long) (clock.Elapsed.Ticks * rate);
			long stop = StopPosition;
			if(p >= stop || p <= 0 && rate < 0)
			{
				p = Math.Max(0, Math.Min(p, stop));
				basePosition = p;
				clock.Reset();
				complete = true;
			}
			return p;
		}

		/// <summary>The rate; a change keeps the position.</summary>
		public double Rate
		{
			get { return rate; }
			set
			{
				CurrentPosition = CurrentPosition;
				rate = value;
			}
		}

		#endregion
	}
}
