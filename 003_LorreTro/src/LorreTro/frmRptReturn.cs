// PLACEHOLDER (skeleton)
using System.Windows.Forms;
namespace LorreTro
{
    public class frmRptReturn : Form { }
}
