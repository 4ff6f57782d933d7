// PLACEHOLDER (skeleton)
using System.Windows.Forms;
namespace LorreTro
{
    public class frmHelp : Form { public string HelpText; }
}
