namespace NorleRio
{
    /// <summary>
    /// Handler signature for button click events raised with ButtonClickEventArgs.
    /// </summary>
    public delegate void ButtonClickEventHandler(object sender, ButtonClickEventArgs e);
}
// PLACEHOLDER (skeleton) below
namespace NorleRio
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Windows.Forms;
    public class ButtonClickEventArgs : EventArgs { public KeyButton Button; }
    public class KeyButton : Control { public Image Image; public Image ImageDown; }
    public class ButtonRow { public ButtonRow(string[] keys, int buttonWidth, int y) { } public int Space; public List<KeyButton> Buttons = new List<KeyButton>(); }
    public class SIPControl : Control { public static int XFactor(int x) { return x; } public static int YFactor(int y) { return y; } public List<ButtonRow> Rows = new List<ButtonRow>(); public event ButtonClickEventHandler ButtonClick; }
}
