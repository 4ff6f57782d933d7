/*
 * Drives the keypad form and its on-screen keyboard by invoking protected mouse handlers through
 * reflection. The tests check typing, erasing, the length limit and which keys a field's entry
 * type shows. Tap and DoubleClick are also used by the other test classes.
 */
using System.Collections.Generic;
using System.Reflection;
using System.Windows.Forms;
using NorleRio;
using Xunit;

namespace LorreTro.Tests
{
    public class KeypadTests
    {
        /// <summary>
        /// Invokes a control's protected mouse handler by name, with a left-button event of the
        /// given click count and position.
        /// </summary>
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
                        // The point sits one pixel inside the key's top-left corner so it falls
                        // within that key; only the first key whose text matches is tapped.
                        Mouse(sip, "OnMouseDown", 1, b.Bounds.X + 1, b.Bounds.Y + 1);
                        Mouse(sip, "OnMouseUp", 1, b.Bounds.X + 1, b.Bounds.Y + 1);
                        return;
                    }
        }

        /// <summary>Double-clicks a text box (the keypad opens on a MyTextBox).</summary>
        internal static void DoubleClick(Control c)
        {
            // A click count of two on mouse down is the double click that opens the keypad.
            Mouse(c, "OnMouseDown", 2, 1, 1);
        }

        [Fact]
        public void KeysAppendErasesAndStopAtTheLengthLimit()
        {
            using (var pad = new frmKeyPad())
            {
                Dialogs.Call(pad, "frmKeyPad_Load");
                // With a limit of three, A plus B and 7 fills the entry, so C is ignored and Bksp
                // then removes the 7.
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

        /// <summary>A field's entry type (its Tag) and lower case, as Keypop sets them on the
        /// keypad, choose its keys.</summary>
        [Fact]
        public void KeypadShowsTheKeysItsFieldAsksFor()
        {
            var keys = new List<string>();
            using (var box = new MyTextBox { Tag = "1" })
            using (new Dialogs(f =>
            {
                foreach (ButtonRow row in Dialogs.Field<SIPControl>(f, "sipImage").Rows)
                    foreach (KeyButton b in row.Buttons)
                        keys.Add(b.Text);
                f.Close();
            }))
            {
                // Attaching the box lets its double click open a keypad, whose keys the answer
                // collects before closing it.
                new Keypop().Add(box, "Number", false, true);
                DoubleClick(box);
            }
            Assert.DoesNotContain("A", keys);
            Assert.Contains("7", keys);
            Assert.Contains("Shft", keys);
        }
    }
}
