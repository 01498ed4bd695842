// Stand-in for the host's windows: the video renderers' video window (which draws nothing of the
// video), the filters' property pages (a plain window of the parameters), and the graph viewer
// component. See Host.cs.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace QuartzTypeLib
{
	/// <summary>A video renderer: takes what reaches it and shows a blank window in its owner's place.</summary>
	public sealed class VideoRendererFilter : HostFilter
	{
		/// <summary>The nominal picture size of the stand-in's video streams.</summary>
		public static readonly Size NominalSize = new Size(720, 576);
		/// <summary>The video window, made when first asked for.</summary>
		private Control window;

		/// <summary>The video window.</summary>
		public Control Window
		{
			get
			{
				if(window == null)
				{
					window = new Panel {BackColor = Color.Black, Size = NominalSize};
				}
				return window;
			}
		}

		/// <summary>The source rectangle, or null for the default (the whole picture).</summary>
		public Rectangle? Source;
		/// <summary>The destination rectangle, or null for the default (the whole window).</summary>
		public Rectangle? Destination;

		/// <summary>The picture size of what reaches the renderer; empty while it is not linked.</summary>
		public Size VideoSize
		{
			get { return Pins[0].Peer == null ? Size.Empty : NominalSize; }
		}

		/// <summary>Puts the window in its owner's place, or takes it out (IntPtr.Zero).</summary>
		public void SetOwner(IntPtr owner)
		{
			Control parent = owner == IntPtr.Zero ? null : Control.FromHandle(owner);
			Window.Parent = parent;
		}
	}

	/// <summary>The host's plain windows.</summary>
	public static class Windows
	{
		/// <summary>Shows a filter's parameters in a plain window owned by the given window.</summary>
		public static void ShowPropertyPage(HostFilter filter, IntPtr owner, string title)
		{
			ListBox list = new ListBox {Dock = DockStyle.Fill};
			foreach(Guid id in filter.Params.Ids)
			{
				list.Items.Add(id.ToString("B").ToUpper() + " = " + filter.Params.Get(id));
			}
			Show(title, list, owner);
		}

		/// <summary>Shows a control in a plain window owned by the given window.</summary>
		public static Form Show(string title, Control content, IntPtr owner)
		{
			Form form = new Form {Text = title, Size = new Size(480, 320), ShowInTaskbar = false};
			form.Controls.Add(content);
			Control parent = owner == IntPtr.Zero ? null : Control.FromHandle(owner);
			form.Owner = parent == null ? null : parent.FindForm();
			form.Show();
			return form;
		}
	}
}

namespace QuartzTypeLib
{
	/// <summary>The graph viewer component: a plain window listing a graph's filters and which pin is linked to which.</summary>
	public sealed class GraphViewerHost : HostObject
	{
		/// <summary>The component's class id.</summary>
		public static readonly Guid ClassId = new Guid("D3EB8622-B3EC-4ED8-8B87-0CE2996ABF19");
		/// <summary>The graph shown.</summary>
		private FilterGraph graph;
		/// <summary>The list in the window.</summary>
		private ListBox list;

		/// <summary>Shows the window for a graph, owned by the given window.</summary>
		public void Build(FilterGraph shown, IntPtr owner, int mode)
		{
			graph = shown;
			if(list == null || list.IsDisposed)
			{
				list = new ListBox {Dock = DockStyle.Fill};
				Windows.Show("Graph Viewer", list, owner);
			}
			Update();
		}

		/// <summary>Shows the graph as it is now: each filter, then each linked output pin and its peer.</summary>
		public void Update()
		{
			if(list == null || list.IsDisposed || graph == null)
			{
				return;
			}
			list.Items.Clear();
			foreach(HostFilter f in graph.Filters)
			{
				list.Items.Add(f.Name);
				foreach(HostPin p in f.PinsOf(PIN_DIRECTION.PINDIR_OUTPUT))
				{
					if(p.Peer != null)
					{
						list.Items.Add("    " + p.Name + " -> " + p.Peer.Filter.Name + " : " + p.Peer.Name);
					}
				}
			}
		}

		/// <summary>Closes the window.</summary>
		public void Close()
		{
			if(list != null && !list.IsDisposed)
			{
				list.FindForm().Close();
			}
		}
	}
}
