using System.Reflection;
using System.Windows.Forms;
using NorleRio;
using Xunit;

namespace LorreTro.Tests
{
    public class KeypadTests
    {
        static void Mouse(Control c, string handler, int clicks, int x, int y)
        {
            c.GetType().GetMethod(handler, BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(c, new object[] { new MouseEventArgs(MouseButtons.Left, clicks, x, y, 0) });
        }

        /// <summary>Taps a key of the keypad's keyboard: the mouse goes down and up on it.</summary>
        internal static void Tap(frmKeyPad pad, string key)
        {
            var sip = Dialogs.Field<SIPControl>(pad, "sipImage");
            foreach (ButtonRow row in sip.Rows)
                foreach (KeyButton b in row.Buttons)
                    if (b.Text == key)
                    {
                        Mouse(sip, "OnMouseDown", 1, b.Bounds.X + 1, b.Bounds.Y + 1);
                        Mouse(sip, "OnMouseUp", 1, b.Bounds.X + 1, b.Bounds.Y + 1);
                        return;
                    }
        }

        /// <summary>Double-clicks a text box (the keypad opens on a MyTextBox).</summary>
        internal static void DoubleClick(Control c)
        {
            Mouse(c, "OnMouseDown", 2, 1, 1);
        }

        [Fact]
        public void KeysAppendErasesAndStopAtTheLengthLimit()
        {
            using (var pad = new frmKeyPad())
            {
                pad.txtEntry.MaxLength = 3;
                pad.txtEntry.Text = "A";
                Tap(pad, "B");
                Tap(pad, "7");
                Tap(pad, "C");
                Assert.Equal("AB7", pad.txtEntry.Text);
                Tap(pad, "Bksp");
                Assert.Equal("AB", pad.txtEntry.Text);
            }
        }
    }
}
