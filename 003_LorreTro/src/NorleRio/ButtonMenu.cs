namespace NorleRio
{
    /// <summary>
    /// Handler signature for button click events raised with ButtonClickEventArgs.
    /// </summary>
    public delegate void ButtonClickEventHandler(object sender, ButtonClickEventArgs e);
}
namespace NorleRio
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Windows.Forms;

    /// <summary>
    /// Names the key that was clicked.
    /// </summary>
    public class ButtonClickEventArgs : EventArgs
    {
        public KeyButton Button;
    }

    /// <summary>
    /// One key of the keyboard: its Image (ImageDown while pressed) with its Text drawn over it.
    /// </summary>
    public class KeyButton
    {
        public Image Image;
        public Image ImageDown;
        public string Text;
        public Rectangle Bounds;

        public void Draw(Graphics g, Font font, bool down)
        {
            Image image = down ? ImageDown : Image;
            if (image != null)
                g.DrawImage(image, Bounds);
            StringFormat format = new StringFormat();
            format.Alignment = StringAlignment.Center;
            format.LineAlignment = StringAlignment.Center;
            g.DrawString(Text, font, Brushes.Black, Bounds, format);
        }
    }

    /// <summary>
    /// A row of keys, each buttonWidth wide and 25 high, with Space between them, at height y
    /// (in the 240x320 screen's pixels, scaled to this screen).
    /// </summary>
    public class ButtonRow
    {
        public List<KeyButton> Buttons = new List<KeyButton>();
        int buttonWidth;
        int y;
        int space;

        public ButtonRow(string[] keys, int buttonWidth, int y)
        {
            foreach (string key in keys)
                Buttons.Add(new KeyButton { Text = key });
            this.buttonWidth = buttonWidth;
            this.y = y;
            Space = 0;
        }

        public int Space
        {
            get { return space; }
            set
            {
                space = value;
                int x = 0;
                foreach (KeyButton b in Buttons)
                {
                    b.Bounds = new Rectangle(SIPControl.XFactor(x), SIPControl.YFactor(y), SIPControl.XFactor(buttonWidth), SIPControl.YFactor(25));
                    x += buttonWidth + space;
                }
            }
        }
    }

    /// <summary>
    /// On-screen keyboard drawing its Rows of keys. A click on a key raises ButtonClick with that key.
    /// </summary>
    public class SIPControl : Control
    {
        public List<ButtonRow> Rows = new List<ButtonRow>();
        public event ButtonClickEventHandler ButtonClick;
        KeyButton pressed;

        public SIPControl()
        {
            // Like a real keyboard, a tap on a key leaves the focus where it is.
            SetStyle(ControlStyles.Selectable, false);
        }

        public static int XFactor(int x)
        {
            return (int)(Screen.PrimaryScreen.Bounds.Width / 240.0 * x);
        }

        public static int YFactor(int y)
        {
            return (int)(Screen.PrimaryScreen.Bounds.Height / 320.0 * y);
        }

        KeyButton KeyAt(Point p)
        {
            foreach (ButtonRow row in Rows)
                foreach (KeyButton b in row.Buttons)
                    if (b.Bounds.Contains(p))
                        return b;
            return null;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            foreach (ButtonRow row in Rows)
                foreach (KeyButton b in row.Buttons)
                    b.Draw(e.Graphics, Font, b == pressed);
            base.OnPaint(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            pressed = KeyAt(e.Location);
            Invalidate();
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            KeyButton b = pressed;
            pressed = null;
            Invalidate();
            base.OnMouseUp(e);
            if (b != null && b == KeyAt(e.Location) && ButtonClick != null)
                ButtonClick(this, new ButtonClickEventArgs { Button = b });
        }
    }
}
