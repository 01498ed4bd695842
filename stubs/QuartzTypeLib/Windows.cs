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
