using System.Drawing;
using System.Windows.Forms;

namespace LorreTro
{
	/// <summary>
	/// A button drawn as a picture: Image, ImagePressed while the mouse is down on it and
	/// ImageDisabled while disabled. A click raises the control's Click.
	/// </summary>
	public class PictureButton : Control
	{
		bool pressed;

		public Image Image { get; set; }
		public Image ImagePressed { get; set; }
		public Image ImageDisabled { get; set; }

		protected override void OnMouseDown(MouseEventArgs e)
		{
			pressed = true;
			Invalidate();
			base.OnMouseDown(e);
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			pressed = false;
			Invalidate();
			base.OnMouseUp(e);
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Image image = !Enabled ? ImageDisabled : pressed ? ImagePressed : Image;
			if (image != null)
				e.Graphics.DrawImage(image, ClientRectangle);
			base.OnPaint(e);
		}
	}
}
