using System;
using System.Windows.Forms;

namespace NorleRio
{
    /// <summary>
    /// A TextBox that raises MyDoubleClick when it is double-clicked.
    /// </summary>
    public class MyTextBox : TextBox
    {
        public event EventHandler MyDoubleClick;

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Clicks == 2 && MyDoubleClick != null)
                MyDoubleClick(this, EventArgs.Empty);
        }
    }
}
