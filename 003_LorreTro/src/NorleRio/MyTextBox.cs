// PLACEHOLDER (skeleton)
using System;
using System.Windows.Forms;
namespace NorleRio
{
    public class MyTextBox : TextBox { public event EventHandler MyDoubleClick; }
}
