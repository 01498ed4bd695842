// Stand-in for SkinSoft.OSSkin, a third-party skinning library that no package registry serves.
// It keeps the settings the program gives it and draws no skin: the program's windows keep
// their own look. Only the members the program calls are here.
namespace SkinSoft.OSSkin
{
	/// <summary>Which controls the skin applies to.</summary>
	public enum TargetControls
	{
		/// <summary>No control.</summary>
		None = 0,
		/// <summary>Every control.</summary>
		All = 1
	}

	/// <summary>The style of window shadows.</summary>
	public enum ShadowStyle
	{
		/// <summary>A hard-edged shadow.</summary>
		Hard = 0,
		/// <summary>A soft shadow.</summary>
		Soft = 1
	}

	/// <summary>The skin of an application.</summary>
	public class OSSkin
	{
		/// <summary>Which controls are skinned.</summary>
		public TargetControls TargetControls { get; set; }
		/// <summary>Only controls whose Tag holds this text are skinned.</summary>
		public string IncludeTag { get; set; }
		/// <summary>The style of window shadows.</summary>
		public ShadowStyle ShadowStyle { get; set; }
		/// <summary>Whether windows have shadows.</summary>
		public bool ShadowVisible { get; set; }
		/// <summary>The skin style.</summary>
		public int Style { get; set; }
		/// <summary>Whether common dialogs are skinned.</summary>
		public bool SkinCommonDialogs { get; set; }
		/// <summary>Applies the settings; the stand-in draws no skin.</summary>
		public void Refresh()
		{
		}

		/// <summary>Takes the skin off; the stand-in has none to take off.</summary>
		public void Shutdown()
		{
		}
	}
}
