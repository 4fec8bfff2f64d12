using System.Drawing;
using System.Windows.Forms;

namespace ToolKit.Controls
{
	/// <summary>
	/// FlowLayoutPanel drawn over its parent's background (BackColor Transparent): it is double
	/// buffered and repainted whole when scrolled, so no piece of the old picture stays behind.
	/// </summary>
	public class TransparentFlowLayoutPanel : FlowLayoutPanel
	{
		public TransparentFlowLayoutPanel()
		{
			SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
			BackColor = Color.Transparent;
		}

		protected override void OnScroll(ScrollEventArgs se)
		{
			base.OnScroll(se);
			Invalidate(true);
		}
	}
}
