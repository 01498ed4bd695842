using System;
using System.Collections;
using System.Windows.Forms;
using Garleza.Utilities;
using QuartzTypeLib;

namespace Garleza.Player
{
	/// <summary>
	/// PlayerView is the control that holds a player's video window: it owns the window of the
	/// player's video renderer and keeps it filling the control. Any graph with a video renderer
	/// (an encoder graph's preview) can be shown the same way.
	/// </summary>
	public class PlayerView : Panel
	{
		/// <summary>
		/// Raw COM pointer to the video window of the player's renderer, or null.
		/// </summary>
		unsafe private IVideoWindow* m_pVideoWindow;

		/// <summary>
		/// Creates the view of a player: the first video renderer of its graph whose input is
		/// connected shows its window here.
		/// </summary>
		unsafe public PlayerView(Graph player)
		{
			ArrayList filters = new ArrayList();
			player.GetFilterList(filters);
			foreach(Filter filter in filters)
			{
				IVideoWindow* pWindow = IVideoWindow.Query(filter.m_pFilter);
				ArrayList inputs = filter.GetInputPinList();
				if(pWindow != null && m_pVideoWindow == null && inputs.Count > 0 && (inputs[0] as Pin).IsConnected)
				{
					m_pVideoWindow = pWindow;
				}
				else if(pWindow != null)
				{
					pWindow->Release();
				}
				filter.Dispose();
			}
			if(m_pVideoWindow != null)
			{
				m_pVideoWindow->put_Owner(Handle);
				m_pVideoWindow->SetWindowPosition(0, 0, ClientSize.Width, ClientSize.Height);
			}
		}

		/// <summary>
		/// Keeps the video window filling the control.
		/// </summary>
		unsafe protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			if(m_pVideoWindow != null)
			{
				m_pVideoWindow->SetWindowPosition(0, 0, ClientSize.Width, ClientSize.Height);
			}
		}

		/// <summary>
		/// Gives the video window back to the renderer and releases it.
		/// </summary>
		unsafe protected override void Dispose(bool disposing)
		{
			if(m_pVideoWindow != null)
			{
				m_pVideoWindow->put_Owner(IntPtr.Zero);
				m_pVideoWindow->Release();
				m_pVideoWindow = null;
			}
			base.Dispose(disposing);
		}
	}
}
